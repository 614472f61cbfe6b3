using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading;
using System.Net.Sockets;
using System.Net;
using System.Runtime.CompilerServices;
using Syvivex.MyTrace;

namespace MyConnections
{
    public class ServeurTcp
    {
        private const int TAILLE_BUFFER = 4096;


        public delegate void ChangementListeClientsEventHandler(object sender);
        public delegate void DonneesRecuesEventHandler(object sender, IPEndPoint[] AdressesClients);

        System.Timers.Timer __MonTimer;

        private System.Timers.Timer _MonTimer
        {
            get
            {
                return __MonTimer;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.Timers.ElapsedEventHandler _MonTimer_ElapsedEventHandler = _MonTimer_Elapsed;
                if (__MonTimer != null)
                {
                    __MonTimer.Elapsed -= _MonTimer_ElapsedEventHandler;
                }

                __MonTimer = value;
                if (__MonTimer != null)
                {
                    __MonTimer.Elapsed += _MonTimer_ElapsedEventHandler;
                }
            }
        }
        TcpListener _MonTcpListener;
        List<ClientsTcpConnectes> _MesClientsTcpConnectes;
        Thread _MonThreadConnexionsClients;
        Thread _MonThreadDonneesClients;
        int _PortLocal;
        string _AdresseLocale;
        public event DonneesRecuesEventHandler DonneesRecues;
        public event ChangementListeClientsEventHandler ChangementListeClients;
        Encoding _MonEncoding;
        int _TailleBuffer;
        object _MonObjetSync;
        int _NombreClientsMax;

        public double TimerVerifierConnexionsClients
        {
            get
            {
                return (double)_MonTimer.Interval;
            }
            set
            {
                _MonTimer.Interval = value;
            }
        }

        /// <summary>
        /// Encodage des chaînes de caractères (par défaut, Anasi/Windows 1252)
        /// </summary>
        public Encoding MonEncoding
        {
            get
            {
                return _MonEncoding;
            }
            set
            {
                _MonEncoding = value;
            }
        }

        /// <summary>
        /// Taille d'un buffer pour la réception de données d'un client (par défaut, 16 ko)
        /// </summary>
        public int TailleBuffer
        {
            get
            {
                return _TailleBuffer;
            }
            set
            {
                if (value >= 256)
                {
                    _TailleBuffer = value;
                }
                else
                {
                    _TailleBuffer = 256;
                }
            }
        }

        /// <summary>
        /// Nombre de clients maximum que peut accepter le serveur (par défaut, 10)
        /// </summary>
        public int NombreClientsMax
        {
            get
            {
                return _NombreClientsMax;
            }
            set
            {
                if (value > 0)
                {
                    _NombreClientsMax = value;
                }
                else
                {
                    _NombreClientsMax = 10;
                }
            }
        }

        public string AdresseLocale
        {
            get
            {
                return _AdresseLocale;
            }
        }

        public int PortLocal
        {
            get
            {
                return _PortLocal;
            }
        }


        /// <summary>
        /// Crée une nouvelle instance de la classe ServeurTcp.
        /// </summary>
        public ServeurTcp()
        {
            _MonObjetSync = new object();
            _MesClientsTcpConnectes = new List<ClientsTcpConnectes>();
            MonEncoding = Encoding.GetEncoding(1252);
            TailleBuffer = 16384;
            NombreClientsMax = 10;
            _MonTimer = new System.Timers.Timer(10000);
            _MonTimer.AutoReset = false;
            _MonTimer.Start();
        }

        /// <summary>
        /// Démarre l'écoute sur une adresse et un port TCP local. La classe peut ensuite recevoir des connexions, l'envoi et la réception de données.
        /// </summary>
        /// <param name="PortLocal">Numéro de port TPC sur le serveur</param>
        /// <param name="AdresseLocale">Adresse IP du serveur. Par défaut, écoute sur toutes les adresses.</param>
        public void EcouterConnexions(int PortLocal, string AdresseLocale = "")
        {
            IPEndPoint monipendpoint;

            try
            {
                if (AdresseLocale == "")
                {
                    monipendpoint = new IPEndPoint(IPAddress.Any, PortLocal);
                }
                else
                {
                    monipendpoint = new IPEndPoint(IPAddress.Parse(AdresseLocale), PortLocal);
                }

                if ((_MonTcpListener == null) || !_MonTcpListener.LocalEndpoint.Equals(monipendpoint))
                {
                    FermerConnexion();

                    _MonTcpListener = new TcpListener(monipendpoint);
                    _PortLocal = PortLocal;
                    _AdresseLocale = AdresseLocale;
                    _MonThreadConnexionsClients = new Thread(new ThreadStart(EcouterConnexionsClients));
                    _MonThreadConnexionsClients.Start();
                    _MonThreadDonneesClients = new Thread(new ThreadStart(EcouterDonneesClients));
                    _MonThreadDonneesClients.Start();
                }
            }
            catch (Exception ex)
            {
                TraceApp.Ecrire(ex);
                this._MonTcpListener = null;
            }
        }

        void EcouterConnexionsClients()
        {
            _MonTcpListener.Start();

            while (true)
            {
                TcpClient monTcpClient;
                bool AModifie = false;

                try
                {
                    monTcpClient = _MonTcpListener.AcceptTcpClient();

                    lock (_MonObjetSync)
                    {
                        if (_MesClientsTcpConnectes.Count < NombreClientsMax)
                        {
                            _MesClientsTcpConnectes.Add(new ClientsTcpConnectes(monTcpClient));
                            AModifie = true;
                        }
                        else
                        {
                            monTcpClient.Close();
                        }
                    }
                }
                catch (Exception ex)
                {
                    TraceApp.Ecrire(ex);
                }

                if (AModifie)
                {
                    ChangementListeClients?.Invoke(this);
                }
            }
        }

        void EcouterDonneesClients()
        {
            int iI;
            int Longueur;
            byte[] Buffer = new byte[TAILLE_BUFFER];
            bool AModifie;
            List<IPEndPoint> AdressesClients = new List<IPEndPoint>();

            while (true)
            {
                AModifie = false;

                lock (_MonObjetSync)
                {
                    IPEndPoint monipendpoint;
                    for (iI = _MesClientsTcpConnectes.Count - 1; iI >= 0; iI += -1)
                    {
                        try
                        {
                            if (_MesClientsTcpConnectes[iI].MonNetworkStream.DataAvailable)
                            {
                                Longueur = _MesClientsTcpConnectes[iI].MonNetworkStream.Read(Buffer, 0, Buffer.Length);
                                monipendpoint = (IPEndPoint)_MesClientsTcpConnectes[iI].MonTcpClient.Client.RemoteEndPoint;

                                if (Longueur > 0)
                                {
                                    _MesClientsTcpConnectes[iI].MonBuffer.Append(MonEncoding.GetString(Buffer, 0, Longueur));
                                    if (_MesClientsTcpConnectes[iI].MonBuffer.Length > TailleBuffer)
                                    {
                                        SupprimerBufferClient(monipendpoint, 0, _MesClientsTcpConnectes[iI].MonBuffer.Length - TailleBuffer);
                                    }
                                    AdressesClients.Add(monipendpoint);
                                }
                                else
                                {
                                    FermerIndexClient(iI);
                                    AModifie = true;
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            TraceApp.Ecrire(ex);
                            FermerIndexClient(iI);
                            AModifie = true;
                        }
                    }
                }

                if (AModifie)
                {
                    ChangementListeClients?.Invoke(this);
                }

                if (AdressesClients.Count > 0)
                {
                    DonneesRecues?.Invoke(this, AdressesClients.ToArray());
                    AdressesClients.Clear();
                }

                Thread.Sleep(100);
            }
        }

        void _MonTimer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            VerifierConnexionsClients();
        }

        /// <summary>
        /// Vérifier l'état des connexions avec les clients
        /// </summary>
        void VerifierConnexionsClients()
        {
            int iI;
            bool AModifie = false;

            // vérifier les connexions des clients pour supprimer ceux qui ne sont plus actifs
            lock (_MonObjetSync)
            {
                for (iI = _MesClientsTcpConnectes.Count - 1; iI >= 0; iI += -1)
                {
                    try
                    {
                        if (_MesClientsTcpConnectes[iI].MonTcpClient.Client.Poll(1, SelectMode.SelectRead))
                        {
                            if (_MesClientsTcpConnectes[iI].MonTcpClient.Client.Available == 0)
                            {
                                FermerIndexClient(iI);
                                AModifie = true;
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        TraceApp.Ecrire(ex);
                        FermerIndexClient(iI);
                        AModifie = true;
                    }
                }
            }

            if (AModifie)
            {
                ChangementListeClients?.Invoke(this);
            }


            _MonTimer.Start();
        }

        /// <summary>
        /// Envoie les données sur le client spécifié
        /// </summary>
        /// <param name="Chaine">Chaîne de caractères à envoyer</param>
        /// <param name="MonClientIPEndPoint">Adresse IP et le port du client</param>
        public void EnvoyerDonnees(string Chaine, IPEndPoint MonClientIPEndPoint)
        {
            EnvoyerDonnees(MonEncoding.GetBytes(Chaine), MonClientIPEndPoint);
        }

        /// <summary>
        /// Envoie les données sur le client spécifié
        /// </summary>
        /// <param name="Donnees">Données à envoyer</param>
        /// <param name="MonClientIPEndPoint">Adresse IP et le port du client</param>
        public void EnvoyerDonnees(byte[] Donnees, IPEndPoint MonClientIPEndPoint)
        {
            int Index;

            lock (_MonObjetSync)
            {
                Index = RechercherIndexClient(MonClientIPEndPoint);
                if (Index != -1)
                {
                    try
                    {
                        _MesClientsTcpConnectes[Index].MonNetworkStream.Write(Donnees, 0, Donnees.Length);
                    }
                    catch (Exception ex)
                    {
                        TraceApp.Ecrire(ex);
                    }
                }
            }
        }

        /// <summary>
        /// Renvoie un tableau avec la liste des clients connectés
        /// </summary>
        /// <returns>Tableau avec la liste des clients connectés</returns>
        public IPEndPoint[] ObtenirListeClients()
        {
            int iI;
            List<IPEndPoint> MonIPEndPoint1List = new List<IPEndPoint>();

            lock (_MonObjetSync)
            {
                for (iI = 0; iI <= _MesClientsTcpConnectes.Count - 1; iI++)
                {
                    MonIPEndPoint1List.Add((IPEndPoint)_MesClientsTcpConnectes[iI].MonTcpClient.Client.RemoteEndPoint);
                }
            }

            return MonIPEndPoint1List.ToArray();
        }

        /// <summary>
        /// Renvoie les données du buffer du client spécifié
        /// </summary>
        /// <param name="MonClientIPEndPoint">Adresse IP et le port du client</param>
        /// <returns>Données du buffer du client</returns>
        public string ObtenirBufferClient(IPEndPoint MonClientIPEndPoint)
        {
            int Index;
            string Chaine = "";

            lock (_MonObjetSync)
            {
                Index = RechercherIndexClient(MonClientIPEndPoint);
                if (Index != -1)
                {
                    Chaine = _MesClientsTcpConnectes[Index].MonBuffer.ToString();
                }
            }

            return Chaine;
        }

        /// <summary>
        /// Supprime les données du buffer du client spécifié
        /// </summary>
        /// <param name="MonClientIPEndPoint">Adresse IP et le port du client</param>
        /// <param name="IndexDebut">Index de départ du buffer du client pour la suppression</param>
        /// <param name="Longueur">Longueur des données à supprimer dans le buffer du client</param>
        public void SupprimerBufferClient(IPEndPoint MonClientIPEndPoint, int IndexDebut, int Longueur)
        {
            int Index;

            lock (_MonObjetSync)
            {
                Index = RechercherIndexClient(MonClientIPEndPoint);
                if (Index != -1)
                {
                    if ((IndexDebut + Longueur) <= _MesClientsTcpConnectes[Index].MonBuffer.Length)
                    {
                        _MesClientsTcpConnectes[Index].MonBuffer.Remove(IndexDebut, Longueur);
                    }
                    else
                    {
                        _MesClientsTcpConnectes[Index].MonBuffer.Remove(0, _MesClientsTcpConnectes[Index].MonBuffer.Length);
                    }
                }
            }
        }

        int RechercherIndexClient(IPEndPoint MonClientIPEndPoint)
        {
            int iI;
            int Index = -1;

            for (iI = 0; iI <= _MesClientsTcpConnectes.Count - 1; iI++)
            {
                if (MonClientIPEndPoint.Equals((IPEndPoint)_MesClientsTcpConnectes[iI].MonTcpClient.Client.RemoteEndPoint))
                {
                    Index = iI;
                    break;
                }

            }

            return Index;
        }

        /// <summary>
        /// Ferme la connexion avec un client spécifié
        /// </summary>
        /// <param name="MonClientIPEndPoint">Adresse IP et le port du client</param>
        public void FermerClient(IPEndPoint MonClientIPEndPoint)
        {
            int Index;

            lock (_MonObjetSync)
            {
                Index = RechercherIndexClient(MonClientIPEndPoint);
                if (Index != -1)
                {
                    FermerIndexClient(Index);
                }
            }
        }

        void FermerIndexClient(int IndexClient)
        {
            if (IndexClient != -1)
            {
                if (IndexClient <= _MesClientsTcpConnectes.Count - 1)
                {
                    _MesClientsTcpConnectes[IndexClient].FermerConnexion();
                    _MesClientsTcpConnectes.RemoveAt(IndexClient);
                }
            }
        }

        /// <summary>
        /// Arrête l'écoute et ferme les connexions avec tous les clients
        /// </summary>
        public void FermerConnexion()
        {
            int iI;

            try
            {
                if (_MonThreadConnexionsClients != null)
                {
                    _MonThreadConnexionsClients.Abort();
                    _MonThreadConnexionsClients = null;
                }

                if (_MonThreadDonneesClients != null)
                {
                    _MonThreadDonneesClients.Abort();
                    _MonThreadDonneesClients = null;
                }

                if (_MonTcpListener != null)
                {
                    _MonTcpListener.Stop();
                    _MonTcpListener = null;
                }

                lock (_MonObjetSync)
                {
                    for (iI = 0; iI <= _MesClientsTcpConnectes.Count - 1; iI++)
                    {
                        _MesClientsTcpConnectes[iI].FermerConnexion();
                    }

                    _MesClientsTcpConnectes.Clear();
                }
            }
            catch (Exception ex)
            {
                TraceApp.Ecrire(ex);
            }
        }
    }

    public class ClientsTcpConnectes
    {
        public TcpClient MonTcpClient;
        public NetworkStream MonNetworkStream;
        public StringBuilder MonBuffer;

        public ClientsTcpConnectes(TcpClient MonTcpClient)
        {
            this.MonTcpClient = MonTcpClient;
            MonNetworkStream = this.MonTcpClient.GetStream();
            MonBuffer = new StringBuilder();
        }

        public void FermerConnexion()
        {
            MonNetworkStream.Close();
            MonTcpClient.Close();
            MonBuffer.Remove(0, MonBuffer.Length);
        }
    }
}
