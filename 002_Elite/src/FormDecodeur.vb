' Lets the user set up three decoder connections (Syvivex, AMB and a Tag Heuer Chrono Printer) and
' test whether each one answers. On load, the combo boxes are filled with the available serial
' ports and protocol lists, and the controls are then set from FormDemarrage.MySettings. OK copies
' the controls back into those settings and writes the config. A test button opens a Decodeur,
' asks it for its state and starts TimerTesterPortCom. Any EtatRecu event sets
' DecodeurPortComTrouve, and the timer tick closes the decoder and reports the result. tbDecodeur
' stays disabled from the start of a test until its tick or its failure.
Imports Elite.ReceptionDecodeur

Public Class FormDecodeur

#Region "Gestion Culture"
    ''' <summary>
    ''' Sets every caption from the localized resources. The tab page names and the Chrono Printer
    ''' group caption are fixed strings, so they look the same in every language.
    ''' </summary>
    Private Sub AfficheTexteCulture()
        Text = My.Resources.lang.Decodeur
        lblTitre.Text = My.Resources.lang.InfoDecodeur

        tpSyvivex.Text = "Syvivex"
        tpAmb.Text = "AMB"
        tpTagHeuer.Text = "Tag Heuer"

        'syvivex
        chkActiverDecodeurSyvivex.Text = My.Resources.lang.UtiliserDecodeurSyvivex
        ' The group box caption reuses the form title, so AMB shows the same title as Syvivex.
        gbDecodeurSyvivex.Text = lblTitre.Text
        ' Captions placed in front of an input field get " :" appended to the localized word.
        rbPortComSyvivex.Text = My.Resources.lang.PortCom + " :"
        rbAdresseIpSyvivex.Text = My.Resources.lang.AdresseIP
        lblPortLocal.Text = My.Resources.lang.PortLocal
        lblPortDestination.Text = My.Resources.lang.PortDistant
        lblProtocoleSyvivex.Text = My.Resources.lang.Protocole + " :"
        btEtatSyvivex.Text = My.Resources.lang.Tester

        'AMB
        chkActiverDecodeurAmb.Text = My.Resources.lang.UtiliserDecodeurAmb
        gbDecodeurAmb.Text = lblTitre.Text
        lblPortComAmb.Text = My.Resources.lang.PortCom + " :"
        lblProtocoleAmb.Text = My.Resources.lang.Protocole + " :"
        btEtatAmb.Text = My.Resources.lang.Tester

        'Tag Heuer
        chkActiverTagHeuer.Text = My.Resources.lang.UtiliserChronoPrinterTagHeuer
        gbTagHeuer.Text = "Chrono Printer"
        rbPortComTagHeuer.Text = My.Resources.lang.PortCom + " :"
        rbAdresseIpTagHeuer.Text = My.Resources.lang.AdresseIP
        lblProtocoleTagHeuer.Text = My.Resources.lang.Protocole + " :"
        btEtatTagHeuer.Text = My.Resources.lang.Tester

        btOK.Text = My.Resources.lang.OK
        btAnnuler.Text = My.Resources.lang.Annuler
    End Sub
#End Region

#Region "Gestion du Decodeur"

    ''' <summary>
    ''' Shared by all three tests. Each test button resets it to False, any EtatRecu handler sets it
    ''' to True, and the timer tick reads it to choose which message to show.
    ''' </summary>
    Private DecodeurPortComTrouve As Boolean

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below attach to whatever instance is
    ''' assigned here. Setting a field to Nothing detaches its handler.
    ''' </summary>
    Private WithEvents MonDecodeurSyvivex As Decodeur
    Private WithEvents MonDecodeurAmb As Decodeur
    Private WithEvents MonChronoPrinterTagHeuer As Decodeur

    ''' <summary>
    ''' Closes any decoder that a test left open, for example when the form closes before
    ''' TimerTesterPortCom has ticked.
    ''' </summary>
    Private Sub FormDecodeur_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MonDecodeurSyvivex IsNot Nothing Then
            MonDecodeurSyvivex.FermeConnexion()
            MonDecodeurSyvivex = Nothing
        End If

        If MonDecodeurAmb IsNot Nothing Then
            MonDecodeurAmb.FermeConnexion()
            MonDecodeurAmb = Nothing
        End If

        If MonChronoPrinterTagHeuer IsNot Nothing Then
            MonChronoPrinterTagHeuer.FermeConnexion()
            MonChronoPrinterTagHeuer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' RemplirChamps must run before SetChampsFromRow. Until the port lists and protocol
    ''' DataSources are filled, Items.Contains and SelectedValue would find nothing to select.
    ''' </summary>
    Private Sub ConfigDecodeur_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpProvider1.HelpNamespace = Fichiers.ObtenirFichierAide()
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        ' With the Topic navigator, pressing F1 on this form opens this page of the help file
        ' returned by Fichiers.ObtenirFichierAide.
        HelpProvider1.SetHelpKeyword(Me, "07. Menu Parametres\01. Decodeur.html")

        AfficheTexteCulture()

        RemplirChamps()
        SetChampsFromRow()
    End Sub

    ''' <summary>
    ''' Draws a silver horizontal line at y = Panel1.Height, from x 0 to Panel1.Width, as a
    ''' separator under the panel.
    ''' </summary>
    Private Sub FormDecodeur_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, Panel1.Height, Panel1.Width, Panel1.Height)
    End Sub

    ''' <summary>
    ''' Copies the saved settings into the controls. Setting a check box or radio button here also
    ''' fires its CheckedChanged handler when the value changes, which enables or disables the
    ''' matching controls.
    ''' </summary>
    Private Sub SetChampsFromRow()
        'syvivex
        chkActiverDecodeurSyvivex.Checked = FormDemarrage.MySettings.ActiverDecodeurSyvivex

        If FormDemarrage.MySettings.ActiverPortComSyvivex = True Then
            rbPortComSyvivex.Checked = True
        Else
            rbAdresseIpSyvivex.Checked = True
        End If

        ' If the saved port is no longer available, the first listed port is chosen. For example,
        ' a saved COM5 with only COM1 and COM3 present selects COM1. With no ports at all, nothing
        ' is selected.
        If cbPortComSyvivex.Items.Contains(FormDemarrage.MySettings.PortComSyvivex) Then
            cbPortComSyvivex.SelectedItem = FormDemarrage.MySettings.PortComSyvivex
        Else
            If cbPortComSyvivex.Items.Count > 0 Then _
                cbPortComSyvivex.SelectedIndex = 0
        End If
        mkAdresseIpSyvivex.Valeur = FormDemarrage.MySettings.AdresseIpSyvivex

        numPortLocal.Value = FormDemarrage.MySettings.PortLocalSyvivex
        numPortDestination.Value = FormDemarrage.MySettings.PortDestinationSyvivex

        ' Selects the list item whose Id equals the saved protocol number, because ValueMember is
        ' "Id".
        cbProtocoleSyvivex.SelectedValue = FormDemarrage.MySettings.ProtocoleSyvivex

        'Amb
        chkActiverDecodeurAmb.Checked = FormDemarrage.MySettings.ActiverDecodeurAmb

        If cbPortComAmb.Items.Contains(FormDemarrage.MySettings.PortComAmb) Then
            cbPortComAmb.SelectedItem = FormDemarrage.MySettings.PortComAmb
        Else
            If cbPortComAmb.Items.Count > 0 Then _
                cbPortComAmb.SelectedIndex = 0
        End If

        cbProtocoleAmb.SelectedValue = FormDemarrage.MySettings.ProtocoleAmb

        chkActiverTagHeuer.Checked = FormDemarrage.MySettings.ActiverTagHeuer

        If FormDemarrage.MySettings.ActiverPortComTagHeuer = True Then
            rbPortComTagHeuer.Checked = True
        Else
            rbAdresseIpTagHeuer.Checked = True
        End If

        If cbPortComTagHeuer.Items.Contains(FormDemarrage.MySettings.PortComTagHeuer) Then
            cbPortComTagHeuer.SelectedItem = FormDemarrage.MySettings.PortComTagHeuer
        Else
            If cbPortComTagHeuer.Items.Count > 0 Then _
                cbPortComTagHeuer.SelectedIndex = 0
        End If
        mkAdresseIpTagHeuer.Valeur = FormDemarrage.MySettings.AdresseIpTagHeuer

        cbProtocoleTagHeuer.SelectedValue = FormDemarrage.MySettings.ProtocoleTagHeuer

    End Sub

    ''' <summary>
    ''' Copies the controls into FormDemarrage.MySettings. It does not write them to disk;
    ''' btEnregistrer_Click does that afterwards.
    ''' </summary>
    Private Sub SetRowFromChamps()
        With FormDemarrage.MySettings
            'Syvivex
            .ActiverDecodeurSyvivex = chkActiverDecodeurSyvivex.Checked
            .ActiverPortComSyvivex = rbPortComSyvivex.Checked
            ' The displayed port text is what gets saved, so an empty combo stores an empty port
            ' name.
            .PortComSyvivex = cbPortComSyvivex.Text
            .AdresseIpSyvivex = mkAdresseIpSyvivex.Valeur
            .PortLocalSyvivex = numPortLocal.Value
            .PortDestinationSyvivex = numPortDestination.Value
            .ProtocoleSyvivex = CType(cbProtocoleSyvivex.SelectedValue, Integer)

            'Amb
            .ActiverDecodeurAmb = chkActiverDecodeurAmb.Checked
            .PortComAmb = cbPortComAmb.Text

            'Test avant d'activer l'AMB
            If .ActiverDecodeurAmb = True AndAlso .PortComAmb = .PortComSyvivex AndAlso .ActiverDecodeurSyvivex = True AndAlso .ActiverPortComSyvivex = True Then
                .PortComAmb = ""
                .ActiverDecodeurAmb = False
            End If

            .ProtocoleAmb = CType(cbProtocoleAmb.SelectedValue, Integer)

            'TagHeuer
            .ActiverTagHeuer = chkActiverTagHeuer.Checked
            .ActiverPortComTagHeuer = rbPortComTagHeuer.Checked
            .PortComTagHeuer = cbPortComTagHeuer.Text
            .AdresseIpTagHeuer = mkAdresseIpTagHeuer.Valeur
            .ProtocoleTagHeuer = CType(cbProtocoleTagHeuer.SelectedValue, Integer)

        End With
    End Sub

    ''' <summary>
    ''' Puts the same list of available serial ports into all three port combos. It then binds each
    ''' protocol combo so that it shows "Valeur" and returns "Id" as SelectedValue.
    ''' </summary>
    Private Sub RemplirChamps()
        Dim PortDispo() As String

        PortDispo = PortSerie.GetPortDisponible
        If PortDispo.Length <> 0 Then
            cbPortComSyvivex.Items.AddRange(PortDispo)
            cbPortComAmb.Items.AddRange(PortDispo)
            cbPortComTagHeuer.Items.AddRange(PortDispo)
        End If

        ' ValueMember and DisplayMember are set before DataSource, so the binding uses these
        ' members as soon as the list is attached.
        cbProtocoleSyvivex.ValueMember = "Id"
        cbProtocoleSyvivex.DisplayMember = "Valeur"
        cbProtocoleSyvivex.DataSource = ComboItemIntString.RetourneProtocoleSyvivex

        cbProtocoleAmb.ValueMember = "Id"
        cbProtocoleAmb.DisplayMember = "Valeur"
        cbProtocoleAmb.DataSource = ComboItemIntString.RetourneProtocoleAmb

        cbProtocoleTagHeuer.ValueMember = "Id"
        cbProtocoleTagHeuer.DisplayMember = "Valeur"
        cbProtocoleTagHeuer.DataSource = ComboItemIntString.RetourneProtocoleTagHeuer
    End Sub

    ''' <summary>
    ''' Every option in the Syvivex group box is enabled only while this decoder is turned on.
    ''' </summary>
    Private Sub chkActiverDecodeurSyvivex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActiverDecodeurSyvivex.CheckedChanged
        gbDecodeurSyvivex.Enabled = chkActiverDecodeurSyvivex.Checked
    End Sub

#Region "Syvivex"
    ''' <summary>
    ''' Starts a connection test with the current, unsaved control values. It uses the COM port or
    ''' the IP address depending on the radio buttons.
    ''' </summary>
    Private Sub btEtatSyvivex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEtatSyvivex.Click
        DecodeurPortComTrouve = False
        tbDecodeur.Enabled = False

        Dim Prot As Decodeur.ProtocoleDecodeur

        ' The Id of the selected protocol item is converted to the Decodeur.ProtocoleDecodeur
        ' enumeration.
        Prot = cbProtocoleSyvivex.SelectedValue

        Try
            If rbPortComSyvivex.Checked = True Then
                ' With no port selected, no test starts, so the controls are re-enabled at once
                ' and no timer is armed.
                If cbPortComSyvivex.Text <> "" Then
                    MonDecodeurSyvivex = New Decodeur(cbPortComSyvivex.Text, Prot)
                    MonDecodeurSyvivex.AutoriserReceptionPassages = True
                    ' Sends a state request. A reply raises EtatRecu, which EtatSyvivex handles
                    ' before the timer ticks.
                    MonDecodeurSyvivex.EnvoiEtatDecodeur()
                    TimerTesterPortCom.Enabled = True
                Else
                    tbDecodeur.Enabled = True
                End If
            Else
                MonDecodeurSyvivex = New Decodeur(mkAdresseIpSyvivex.Valeur, Prot)
                MonDecodeurSyvivex.AutoriserReceptionPassages = True
                MonDecodeurSyvivex.EnvoiEtatDecodeur()
                TimerTesterPortCom.Enabled = True
            End If
        Catch
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MonDecodeurSyvivex = Nothing
            tbDecodeur.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The reported state is not examined. Any reply at all counts as the device being found.
    ''' </summary>
    Private Sub EtatSyvivex(ByVal MonEtat As Decodeur.EtatDecodeur) Handles MonDecodeurSyvivex.EtatRecu
        DecodeurPortComTrouve = True
    End Sub
#End Region

#Region "Amb"
    Private Sub chkActiverDecodeurAmb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiverDecodeurAmb.CheckedChanged
        gbDecodeurAmb.Enabled = chkActiverDecodeurAmb.Checked
    End Sub

    ''' <summary>
    ''' Works like the Syvivex test, but AMB has only a serial port option and no IP branch.
    ''' </summary>
    Private Sub btEtatAmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEtatAmb.Click
        DecodeurPortComTrouve = False
        tbDecodeur.Enabled = False

        Dim Prot As Decodeur.ProtocoleDecodeur

        Prot = cbProtocoleAmb.SelectedValue

        Try
            If cbPortComAmb.Text <> "" Then
                MonDecodeurAmb = New Decodeur(cbPortComAmb.Text, Prot)
                MonDecodeurAmb.AutoriserReceptionPassages = True
                MonDecodeurAmb.EnvoiEtatDecodeur()
                TimerTesterPortCom.Enabled = True
            Else
                tbDecodeur.Enabled = True
            End If
        Catch
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MonDecodeurAmb = Nothing
            tbDecodeur.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' As with Syvivex, any state reply marks the device as found.
    ''' </summary>
    Private Sub EtatAmb(ByVal MonEtat As Decodeur.EtatDecodeur) Handles MonDecodeurAmb.EtatRecu
        DecodeurPortComTrouve = True
    End Sub
#End Region

#Region "Tag Heuer"
    ''' <summary>
    ''' Every option in the Tag Heuer group box is enabled only while the Chrono Printer is turned
    ''' on.
    ''' </summary>
    Private Sub chkActiverTagHeuer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActiverTagHeuer.CheckedChanged
        gbTagHeuer.Enabled = chkActiverTagHeuer.Checked
    End Sub

    Private Sub btEtatTagHeuer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEtatTagHeuer.Click
        DecodeurPortComTrouve = False
        tbDecodeur.Enabled = False

        Dim Prot As Decodeur.ProtocoleDecodeur

        Prot = cbProtocoleTagHeuer.SelectedValue

        Try
            ' The IP branch is tested first here, the reverse of the Syvivex test. An empty port
            ' matters only in COM mode.
            If rbPortComTagHeuer.Checked = False Then
                MonChronoPrinterTagHeuer = New Decodeur(mkAdresseIpTagHeuer.Valeur, Prot)
                MonChronoPrinterTagHeuer.AutoriserReceptionPassages = True
                MonChronoPrinterTagHeuer.EnvoiEtatDecodeur()
                TimerTesterPortCom.Enabled = True
            ElseIf cbPortComTagHeuer.Text <> "" Then
                MonChronoPrinterTagHeuer = New Decodeur(cbPortComTagHeuer.Text, Prot)
                MonChronoPrinterTagHeuer.AutoriserReceptionPassages = True
                MonChronoPrinterTagHeuer.EnvoiEtatDecodeur()
                TimerTesterPortCom.Enabled = True
            Else
                tbDecodeur.Enabled = True
            End If
        Catch
            MessageBox.Show(My.Resources.lang.MsgPortComErreur, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MonChronoPrinterTagHeuer = Nothing
            tbDecodeur.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' As with the other two devices, any state reply marks the Chrono Printer as found.
    ''' </summary>
    Private Sub EtatTagHeuer(ByVal MonEtat As Decodeur.EtatDecodeur) Handles MonChronoPrinterTagHeuer.EtatRecu
        DecodeurPortComTrouve = True
    End Sub
#End Region

    ''' <summary>
    ''' The decoder gets one timer interval (1500 ms) to raise EtatRecu. Only the first non-null
    ''' decoder is closed, in the order Syvivex, AMB, Tag Heuer. This relies on only one test
    ''' running at a time, which disabling tbDecodeur during a test enforces.
    ''' </summary>
    Private Sub TimerTesterPortCom_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerTesterPortCom.Tick
        ' The timer is switched off first so that each test produces exactly one tick and one
        ' message.
        TimerTesterPortCom.Enabled = False

        If MonDecodeurSyvivex IsNot Nothing Then
            MonDecodeurSyvivex.FermeConnexion()
            MonDecodeurSyvivex = Nothing
        ElseIf MonDecodeurAmb IsNot Nothing Then
            MonDecodeurAmb.FermeConnexion()
            MonDecodeurAmb = Nothing
        ElseIf MonChronoPrinterTagHeuer IsNot Nothing Then
            MonChronoPrinterTagHeuer.FermeConnexion()
            MonChronoPrinterTagHeuer = Nothing
        End If

        ' DecodeurPortComTrouve is still False if no EtatRecu event arrived between the test click
        ' and this tick.
        If DecodeurPortComTrouve = False Then
            MessageBox.Show(My.Resources.lang.MsgPortComNonTrouve, My.Resources.lang.MsgErreur, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(My.Resources.lang.MsgPortComTrouve, My.Resources.lang.MsgInformation, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Makes the controls usable again for the next test or for saving.
        tbDecodeur.Enabled = True

    End Sub

#End Region

#Region "Gestion du Bouton"

    ''' <summary>
    ''' Takes the current controls, applying the AMB port conflict rule, and then writes the whole
    ''' configuration.
    ''' </summary>
    Private Sub btEnregistrer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        SetRowFromChamps()
        FormDemarrage.MySettings.EcrireConfig()
    End Sub

    ''' <summary>
    ''' In COM mode only the port combo can be edited, and in IP mode only the address field can be
    ''' edited.
    ''' </summary>
    Private Sub rbPortComSyvivex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPortComSyvivex.CheckedChanged
        cbPortComSyvivex.Enabled = rbPortComSyvivex.Checked
        mkAdresseIpSyvivex.Enabled = Not rbPortComSyvivex.Checked
    End Sub

    ''' <summary>
    ''' Toggles the Tag Heuer port combo and address field in the same way as the Syvivex pair.
    ''' </summary>
    Private Sub rbPortComTagHeuer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPortComTagHeuer.CheckedChanged
        cbPortComTagHeuer.Enabled = rbPortComTagHeuer.Checked
        mkAdresseIpTagHeuer.Enabled = Not rbPortComTagHeuer.Checked
    End Sub


#End Region

End Class
