using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Xunit;

namespace MyConnections.Tests {
	public class ConnexionsTests {
		static int PortLibre(bool Udp) {
			if (Udp) {
				using (var u = new UdpClient(new IPEndPoint(IPAddress.Loopback, 0)))
					return ((IPEndPoint)u.Client.LocalEndPoint).Port;
			}
			var l = new TcpListener(IPAddress.Loopback, 0);
			l.Start();
			int port = ((IPEndPoint)l.LocalEndpoint).Port;
			l.Stop();
			return port;
		}

		static bool Attendre(Func<bool> condition) {
			for (int i = 0; i < 100 && !condition(); i++) Thread.Sleep(50);
			return condition();
		}

		[Fact]
		public void Crc16SurVecteurConnuEtSurUnePartie() {
			var MonCrc = new CRC(CRC.Type.CRC16);
			// CRC-16 réfléchi 0x8408, valeur initiale 0xFFFF, sans inversion finale
			Assert.Equal(0x6F91u, MonCrc.CalculerCRC("123456789"));
			Assert.Equal(0x6F91u, MonCrc.CalculerCRC("##123456789##", 2, 10));
		}

		[Fact]
		public void ClientUdpRecoitEtFiltreLesPaquets() {
			int PortA = PortLibre(true), PortB = PortLibre(true), PortC = PortLibre(true);
			var A = new ClientUdp();
			var B = new ClientUdp();
			var C = new ClientUdp();
			try {
				A.OuvrirConnexion(PortA);
				// B n'accepte que les paquets venant du port de A, C que ceux d'un autre port
				B.OuvrirConnexion(PortB, "127.0.0.1", PortA);
				C.OuvrirConnexion(PortC, "127.0.0.1", PortB);
				int Recus = 0;
				B.DonneesRecues += (s, e) => Interlocked.Increment(ref Recus);
				A.EnvoyerDonnees("PASSAGE;12", "127.0.0.1", PortB);
				A.EnvoyerDonnees("PASSAGE;12", "127.0.0.1", PortC);
				Assert.True(Attendre(() => Recus == 1));
				var Client = B.ObtenirListeClients()[0];
				Assert.Equal(PortA, Client.Port);
				Assert.Equal("PASSAGE;12", B.ObtenirBufferClient(Client));
				Thread.Sleep(200);
				Assert.Empty(C.ObtenirListeClients());
			}
			finally {
				A.FermerConnexion();
				B.FermerConnexion();
				C.FermerConnexion();
			}
		}

		[Fact]
		public void ServeurTcpRecoitEtRepond() {
			int Port = PortLibre(false);
			var Serveur = new ServeurTcp();
			try {
				Serveur.EcouterConnexions(Port, "127.0.0.1");
				IPEndPoint[] Emetteurs = null;
				Serveur.DonneesRecues += (s, a) => Emetteurs = a;
				using (var Client = new TcpClient()) {
					Assert.True(Attendre(() => { try { Client.Connect("127.0.0.1", Port); return true; } catch (SocketException) { return Client.Connected; } }));
					var Flux = Client.GetStream();
					var Donnees = Encoding.ASCII.GetBytes("CLASSEMENT");
					Flux.Write(Donnees, 0, Donnees.Length);
					Assert.True(Attendre(() => Emetteurs != null));
					Assert.Equal("CLASSEMENT", Serveur.ObtenirBufferClient(Emetteurs[0]));

					Serveur.EnvoyerDonnees("OK", Emetteurs[0]);
					var Reponse = new byte[2];
					Flux.ReadTimeout = 5000;
					Assert.Equal(2, Flux.Read(Reponse, 0, 2));
					Assert.Equal("OK", Encoding.ASCII.GetString(Reponse));
				}
			}
			finally {
				Serveur.FermerConnexion();
			}
		}
	}
}
