using System;
using System.Collections.Generic;
using System.Threading;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Microsoft.VisualBasic;
using Syvivex.MyTrace;

namespace MyConnections {
	public class ClientUdp {
		public delegate void DonneesRecuesEventHandler(object sender, IPEndPoint AdresseClient);

		public event DonneesRecuesEventHandler DonneesRecues;
		private UdpClient _MonUdpClient;
		private Thread _MonThreadEcouterDonneesRecu;
		private List<ClientUdpReception> _MesClientsUdpReception;
		private IPEndPoint _MonFiltreIPEndDistant;
		private Byte[] _AdresseIpFiltreDistant;
		private bool _MaConnexion;
		private int _TailleBuffer;
		private Encoding _MonEncoding;
		private object _MonObjetSync;
		private const int TAILLE_BUFFER = 4096;

		public bool Connecte => _MaConnexion;

		public Encoding MonEncoding {
			get { return _MonEncoding; }

			set { _MonEncoding = value; }
		}

		public int TailleBuffer {
			get { return _TailleBuffer; }

			set {
				if (value >= 256)
					_TailleBuffer = value;
				else
					_TailleBuffer = 256;
			}
		}

		public ClientUdp() {
			_MonObjetSync = new object();

			_MesClientsUdpReception = new List<ClientUdpReception>();

			MonEncoding = System.Text.Encoding.GetEncoding(1252);

			TailleBuffer = TAILLE_BUFFER * 4;
			_MaConnexion = false;
		}

		public void OuvrirConnexion(int PortLocal, string FiltreAdresseDistante = "", int FiltrePortDistant = 0) {
			FermerConnexion();

			if (FiltreAdresseDistante == "") {
				_MonFiltreIPEndDistant = new IPEndPoint(IPAddress.Any, FiltrePortDistant);
			}
			else {
				_MonFiltreIPEndDistant = new IPEndPoint(IPAddress.Parse(FiltreAdresseDistante), FiltrePortDistant);
			}

			_AdresseIpFiltreDistant = _MonFiltreIPEndDistant.Address.GetAddressBytes();

			try {
				_MonUdpClient = new UdpClient(PortLocal);

				_MaConnexion = true;

				_MonThreadEcouterDonneesRecu = new Thread(EcouterDonneesRecu);
				_MonThreadEcouterDonneesRecu.Start();
			}
			catch (Exception ex) {
				TraceApp.Ecrire(ex);
			}
		}

		private void EcouterDonneesRecu() {
			int Index;
			byte[] Donnees;
			IPEndPoint MonClientIPEndPoint = new IPEndPoint(IPAddress.Any, 0);

			while (true) {
				try {
					Donnees = _MonUdpClient.Receive(ref MonClientIPEndPoint);
					if (ReceptionnerPacketUdp(MonClientIPEndPoint)) {
						lock (_MonObjetSync) {
							Index = RechercherIndexClient(MonClientIPEndPoint);
							if (Index == -1) {
								_MesClientsUdpReception.Add(new ClientUdpReception(MonClientIPEndPoint));
								Index = _MesClientsUdpReception.Count - 1;
							}

							_MesClientsUdpReception[Index].MonBuffer.Append(MonEncoding.GetString(Donnees, 0, Donnees.Length));
							if (_MesClientsUdpReception[Index].MonBuffer.Length > TailleBuffer) {
								SupprimerBufferIndexClient(Index, 0, _MesClientsUdpReception[Index].MonBuffer.Length - TailleBuffer);
							}
						}

						DonneesRecues?.Invoke(this, MonClientIPEndPoint);
					}
				}
				catch (Exception ex) {
					TraceApp.Ecrire(ex);
				}
			}
		}

		private bool ReceptionnerPacketUdp(IPEndPoint MonIPEndPointDistant) {
			Byte[] Adresse;

			bool paquetOk = true;

			if (_MonFiltreIPEndDistant.Port == 0 | _MonFiltreIPEndDistant.Port == MonIPEndPointDistant.Port) {
				if (_MonFiltreIPEndDistant.Address != IPAddress.Any) {
					Adresse = MonIPEndPointDistant.Address.GetAddressBytes();
					if (_AdresseIpFiltreDistant.Length == Adresse.Length) {
						for (int i = 0; i <= _AdresseIpFiltreDistant.Length - 1; i++) {
							if (_AdresseIpFiltreDistant[i] != Adresse[i]) {
								paquetOk = false;
								break;
							}
						}
					}
					else {
						paquetOk = false;
					}
				}
			}
			else {
				paquetOk = false;
			}

			return paquetOk;
		}

		public void EnvoyerDonnees(string Chaine, string AdresseDistante, int PortDistant) {
			EnvoyerDonnees(_MonEncoding.GetBytes(Chaine), AdresseDistante, PortDistant);
		}

		public void EnvoyerDonnees(Byte[] Donnees, string AdresseDistante, int PortDistant) {
			try {
				_MonUdpClient.Send(Donnees, Donnees.Length, AdresseDistante, PortDistant);
			}
			catch (Exception ex) {
				TraceApp.Ecrire(ex);
			}
		}

		public IPEndPoint[] ObtenirListeClients() {
			List<IPEndPoint> ListeClients = new List<IPEndPoint>();

			lock (_MonObjetSync) {
				for (int i = 0; i <= _MesClientsUdpReception.Count - 1; i++) {
					ListeClients.Add(_MesClientsUdpReception[i].AdresseClient);
				}
			}
			return ListeClients.ToArray();
		}

		public string ObtenirBufferClient(IPEndPoint MonClientIPEndPoint) {
			int Index;
			string Buffer = "";

			lock (_MonObjetSync) {
				Index = RechercherIndexClient(MonClientIPEndPoint);
				if (Index != -1) {
					Buffer = _MesClientsUdpReception[Index].MonBuffer.ToString();
				}
			}
			return Buffer;
		}

		public void SupprimerBufferClient() {
			lock (_MonObjetSync) {
				for (int i = 0; i <= _MesClientsUdpReception.Count - 1; i++) {
					SupprimerBufferIndexClient(i);
				}
			}
		}

		public void SupprimerBufferClient(IPEndPoint MonClientIPEndPoint) {
			int Index;

			lock (_MonObjetSync) {
				Index = RechercherIndexClient(MonClientIPEndPoint);
				if (Index != -1) {
					SupprimerBufferIndexClient(Index);
				}
			}
		}

		public void SupprimerBufferClient(IPEndPoint MonClientIPEndPoint, int IndexDebut, int Longueur) {
			int Index;

			lock (_MonObjetSync) {
				Index = RechercherIndexClient(MonClientIPEndPoint);
				if (Index != -1) {
					SupprimerBufferIndexClient(Index, IndexDebut, Longueur);
				}
			}
		}

		private void SupprimerBufferIndexClient(int IndexClient) {
			SupprimerBufferIndexClient(IndexClient, 0, _MesClientsUdpReception[IndexClient].MonBuffer.Length);
		}

		private void SupprimerBufferIndexClient(int IndexClient, int IndexDebut, int Longueur) {
			if (IndexDebut + Longueur <= _MesClientsUdpReception[IndexClient].MonBuffer.Length)
				_MesClientsUdpReception[IndexClient].MonBuffer.Remove(IndexDebut, Longueur);
			else
				_MesClientsUdpReception[IndexClient].MonBuffer.Remove(0, _MesClientsUdpReception[IndexClient].MonBuffer.Length);
		}

		private int RechercherIndexClient(IPEndPoint MonClientIPEndPoint) {
			int Index = -1;

			for (int i = 0; i <= _MesClientsUdpReception.Count - 1; i++) {
				if (MonClientIPEndPoint.Equals(_MesClientsUdpReception[i].AdresseClient)) {
					Index = i;
					break;
				}
			}

			return Index;
		}

		public void FermerClient(IPEndPoint MonClientIPEndPoint) {
			int Index;

			lock (_MonObjetSync) {
				Index = RechercherIndexClient(MonClientIPEndPoint);
				if (Index != -1)
					_MesClientsUdpReception.RemoveAt(Index);
			}
		}

		public void FermerConnexion() {
			try {
				if (_MonThreadEcouterDonneesRecu != null) {
					_MonThreadEcouterDonneesRecu.Abort();
					_MonThreadEcouterDonneesRecu = null;
				}

				if (_MonUdpClient != null) {
					_MonUdpClient.Close();
					_MonUdpClient = null;
				}

				_MaConnexion = false;

				SupprimerBufferClient();

				lock (_MonObjetSync) {
					_MesClientsUdpReception.Clear();
				}
			}
			catch (Exception ex) {
				TraceApp.Ecrire(ex);
			}
		}
	}

	public class ClientUdpReception {
		public IPEndPoint AdresseClient;
		public StringBuilder MonBuffer;

		public ClientUdpReception(IPEndPoint AdresseClient) {
			this.AdresseClient = AdresseClient;
			MonBuffer = new StringBuilder();
		}
	}
}
