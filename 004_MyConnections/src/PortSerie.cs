using System.Text;
using System.Runtime.CompilerServices;
using System.IO.Ports;
using Microsoft.VisualBasic;
using Syvivex.MyTrace;

namespace MyConnections {

	public class PortSerie {

		public delegate void DonneesRecuesEventHandler(object sender);

		public event DonneesRecuesEventHandler DonneesRecues;
		private SerialPort __MonSerialPort;

		private SerialPort _MonSerialPort {
			get { return __MonSerialPort; }

			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				SerialDataReceivedEventHandler handler = new SerialDataReceivedEventHandler(_MonSerialPort_DataReceived);
				if (__MonSerialPort != null)
					__MonSerialPort.DataReceived -= handler;

				__MonSerialPort = value;
				if (__MonSerialPort != null)
					__MonSerialPort.DataReceived += handler;
			}
		}

		private StringBuilder _MonBuffer;
		private int _TailleBuffer;
		private Encoding _MonEncoding;
		private object _MonObjetSync;

		public bool Connecte => _MonSerialPort != null && _MonSerialPort.IsOpen;

		public Encoding MonEncoding {
			get { return _MonEncoding; }

			set { _MonEncoding = value; }
		}

		public int TailleBuffer {
			get { return _TailleBuffer; }

			set {
				if (value >= 256) {
					_TailleBuffer = value;
				}
				else {
					_TailleBuffer = 256;
				}
			}
		}

		public PortSerie() {
			_MonObjetSync = new object();
			_MonBuffer = new StringBuilder();
			TailleBuffer = 0x800;
			MonEncoding = System.Text.Encoding.GetEncoding(1252);
		}

		public void OuvrirConnexion(string PortCom, int Vitesse, Parity Parite, int BitsDonnees, StopBits BitsStop, Handshake ControleFlux) {
			FermerConnexion();

			try {
				_MonSerialPort = new SerialPort() {
					BaudRate = Vitesse,
					Parity = Parite,
					DataBits = BitsDonnees,
					StopBits = BitsStop,
					Handshake = ControleFlux,
					PortName = PortCom,
					Encoding = MonEncoding
				};

				_MonSerialPort.Open();
			}
			catch (System.Exception ex) {
				TraceApp.Ecrire(ex);
			}
		}

		public void EnvoyerDonnees(string Chaine) {
			EnvoyerDonnees(_MonEncoding.GetBytes(Chaine));
		}

		public void EnvoyerDonnees(byte[] Donnees) {
			try {
				if (Connecte)
					_MonSerialPort.Write(Donnees, 0, Donnees.Length);
			}
			catch (System.Exception ex) {
				TraceApp.Ecrire(ex);
			}
		}

		private void _MonSerialPort_DataReceived(object sender, SerialDataReceivedEventArgs e) {
			try {
				lock (_MonObjetSync) {
					_MonBuffer.Append(_MonSerialPort.ReadExisting());
					if (_MonBuffer.Length > TailleBuffer) {
						SupprimerBuffer(0, _MonBuffer.Length - TailleBuffer);
					}
				}

				DonneesRecues?.Invoke(this);
			}
			catch (System.Exception ex) {
				TraceApp.Ecrire(ex);
			}

		}

		public string ObtenirBuffer() {
			string Resultat = "";

			lock (_MonObjetSync) {
				Resultat = _MonBuffer.ToString();
			}

			return Resultat;
		}

		public void SupprimerBuffer() {
			lock (_MonObjetSync) {
				SupprimerBuffer(0, _MonBuffer.Length);
			}
		}

		public void SupprimerBuffer(int IndexDebut, int Longueur) {
			lock (_MonObjetSync) {
				if (IndexDebut + Longueur <= _MonBuffer.Length) {
					_MonBuffer.Remove(IndexDebut, Longueur);
				}
				else {
					_MonBuffer.Remove(0, _MonBuffer.Length);
				}
			}
		}

		public void FermerConnexion() {
			if (_MonSerialPort != null) {
				if (_MonSerialPort.IsOpen)
					_MonSerialPort.Close();

				_MonSerialPort.Dispose();
				_MonSerialPort = null;

				SupprimerBuffer();
			}
		}
	}
}
