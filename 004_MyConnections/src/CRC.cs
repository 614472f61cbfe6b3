using System.Text;

namespace MyConnections {

	public class CRC {

		public enum Type {
			CRC16
		}

		private uint _Polynome;
		private uint _ValeurInit;
		private Encoding _MonEncoding;

		public Encoding MonEncoding {
			get { return _MonEncoding; }

			set { _MonEncoding = value; }
		}

		public CRC(Type TypeCrc) {
			MonEncoding = System.Text.Encoding.GetEncoding(1252);

			switch (TypeCrc) {
				case Type.CRC16: {
						_Polynome = 0x8408;
						_ValeurInit = 0xFFFF;
						break;
					}
			}
		}

		public uint CalculerCRC(string Chaine, int IndexDebut = -1, int IndexFin = -1) {
			return CalculerCRC(MonEncoding.GetBytes(Chaine), IndexDebut, IndexFin);
		}

		public uint CalculerCRC(byte[] Donnees, int IndexDebut = -1, int IndexFin = -1) {
			uint i;
			int j;
			uint CRC = _ValeurInit;
			uint Polynome = _Polynome;

			if (IndexDebut == -1) IndexDebut = 0;
			if (IndexFin == -1) IndexFin = Donnees.Length - 1;

			for (i = (uint)IndexDebut; i <= IndexFin; i++) {
				CRC ^= Donnees[i];
				for (j = 0; j <= 7; j++) {
					if ((CRC & 1) == 1)
						CRC = (CRC >> 1) ^ Polynome;
					else
						CRC = CRC >> 1;
				}
			}

			return CRC;
		}
	}
}
