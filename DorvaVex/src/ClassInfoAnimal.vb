''' <summary>
''' Panel that lays out ten caption/value label pairs and a photo box in one of two fixed
''' arrangements, then fills in the values with one query per animal. The constructor only builds
''' the layout: no value or photo appears until ChargerLesInfos is called.
''' </summary>
Public Class ClassInfoAnimal
    Inherits System.Windows.Forms.Panel
    ''' <summary>
    ''' Bold value labels, public so callers can read or restyle them. Each one shares its Top with
    ''' its Ld_ caption partner; its Left is 105 for the first five rows and 45 pixels past the
    ''' caption for the others.
    ''' </summary>
    Public LB_Num, LB_Nom, LB_ATQ, LB_Dnais, LB_Lact, LB_JEL, LB_JDS, LB_VP, LB_Sail, LB_Statut As New System.Windows.Forms.Label
    ''' <summary>
    ''' Regular-weight caption labels; only Ld_VP changes its text after construction, following
    ''' infoCinq.
    ''' </summary>
    Private Ld_Num, Ld_Nom, Ld_ATQ, Ld_Dnais, Ld_Lact, Ld_JEL, Ld_JDS, Ld_VP, Ld_Sail, Ld_statut As New System.Windows.Forms.Label
    Enum Orientation
        Verticale
        Horozontale
    End Enum
    ''' <summary>
    ''' The values are explicit because VP_Click steps through them with +1, so clicks go VelaPrevu,
    ''' AgeEnJours, Controle, then back to VelaPrevu.
    ''' </summary>
    Enum Info5
        VelaPrevu = 0
        AgeEnJours = 1
        Controle = 2
    End Enum

    ''' <summary>
    ''' Identifier passed to the last ChargerLesInfos call, kept so VP_Click can reload the same
    ''' animal.
    ''' </summary>
    Private anid As String
    ''' <summary>
    ''' Decides which query column feeds LB_VP: index 7 for VelaPrevu, 10 for Controle and 11 for
    ''' AgeEnJours.
    ''' </summary>
    Public infoCinq As Info5
    Public Photo As New PictureBox
    Sub New(ByVal Config As Orientation, ByVal P_info5 As Info5)
        Me.BorderStyle = BorderStyle.FixedSingle
        Me.BackColor = cool
        infoCinq = P_info5
        Dim NumGauche, NomGauche, ATQGauche, DNAISGauche, VPGauche, LactGauche, JELGauche, JDSGauche, SailGauche, STATGauche As Integer
        Dim NumTopl, NomToph, AtqToph, DNaisToph, VPTopH, LactTopH, JTopH, JSTopH, SailTopH, StatutTopH As Integer
        Dim v1, v2, v3, v4, v5, v6, v7, v8, v9, v10 As Integer
        ' In the vertical layout the left rows sit at Top 5, 23, 41, 59 and 77. The right column
        ' starts at v6 = 77 + 25 = 102 and steps by 19 to 178, so it sits below the left rows and
        ' beside the photo, which runs from left 4 to 124, with right captions at 128 and values
        ' at 173.
        If Config = Orientation.Verticale Then
            Me.Width = 205
            Me.Height = 197
            v1 = 5
            v2 = v1 + 18
            v3 = v2 + 18
            v4 = v3 + 18
            v5 = v4 + 18
            v6 = v5 + 25
            v7 = v6 + 19
            v8 = v7 + 19
            v9 = v8 + 19
            v10 = v9 + 19
            NumGauche = 4
            NomGauche = 4
            ATQGauche = 4
            DNAISGauche = 4
            VPGauche = 4
            LactGauche = 128
            JELGauche = 128
            JDSGauche = 128
            SailGauche = 128
            STATGauche = 128
            NumTopl = 105
            NomToph = 105
            AtqToph = 105
            DNaisToph = 105
            VPTopH = 105
            LactTopH = LactGauche + 45
            JTopH = JELGauche + 45
            JSTopH = JDSGauche + 45
            SailTopH = SailGauche + 45
            StatutTopH = STATGauche + 45

            Photo.Top = v6
            Photo.Left = NumGauche
        End If

        ' The horizontal layout differs mainly by v6 = v1, so the right column starts level with
        ' the first row. The photo moves to left 210 and ends at 330, with right captions at 335
        ' and values at 380, inside the 410-pixel width.
        If Config = Orientation.Horozontale Then
            Me.Width = 410
            Me.Height = 105
            v1 = 5
            v2 = v1 + 18
            v3 = v2 + 18
            v4 = v3 + 18
            v5 = v4 + 18
            v6 = v1
            v7 = v6 + 19
            v8 = v7 + 19
            v9 = v8 + 19
            v10 = v9 + 19
            NumGauche = 4
            NomGauche = 4
            ATQGauche = 4
            DNAISGauche = 4
            VPGauche = 4
            LactGauche = 335
            JELGauche = 335
            JDSGauche = 335
            SailGauche = 335
            STATGauche = 335
            NumTopl = 105
            NomToph = 105
            AtqToph = 105
            DNaisToph = 105
            VPTopH = 105
            LactTopH = LactGauche + 45
            JTopH = JELGauche + 45
            JSTopH = JDSGauche + 45
            SailTopH = SailGauche + 45
            StatutTopH = STATGauche + 45

            Photo.Top = v6
            Photo.Left = 210
        End If
        Photo.Width = 120
        Photo.Height = 93
        Photo.BorderStyle = BorderStyle.FixedSingle
        Photo.Parent = Me
        Photo.BackColor = Color.Silver
        Photo.SizeMode = PictureBoxSizeMode.StretchImage

        Ld_Num.Parent = Me
        Ld_Nom.Parent = Me
        Ld_ATQ.Parent = Me
        Ld_Dnais.Parent = Me
        Ld_VP.Parent = Me
        Ld_Lact.Parent = Me
        Ld_JEL.Parent = Me
        Ld_JDS.Parent = Me
        Ld_Sail.Parent = Me
        Ld_statut.Parent = Me


        Ld_Num.AutoSize = True
        Ld_Nom.AutoSize = True
        Ld_ATQ.AutoSize = True
        Ld_Dnais.AutoSize = True
        Ld_VP.AutoSize = True
        Ld_Lact.AutoSize = True
        Ld_JEL.AutoSize = True
        Ld_JDS.AutoSize = True
        Ld_Sail.AutoSize = True
        Ld_statut.AutoSize = True
        Ld_Num.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_Nom.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_ATQ.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_Dnais.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_Lact.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_JEL.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_JDS.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_VP.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_Sail.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_statut.Font = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
        Ld_Num.BackColor = Color.Transparent
        Ld_Nom.BackColor = Color.Transparent
        Ld_ATQ.BackColor = Color.Transparent
        Ld_Dnais.BackColor = Color.Transparent
        Ld_JDS.BackColor = Color.Transparent
        Ld_VP.BackColor = Color.Transparent
        Ld_Lact.BackColor = Color.Transparent
        Ld_JEL.BackColor = Color.Transparent
        Ld_Sail.BackColor = Color.Transparent
        Ld_statut.BackColor = Color.Transparent
        Ld_Num.ForeColor = Color.Black
        Ld_Nom.ForeColor = Color.Black
        Ld_ATQ.ForeColor = Color.Black
        Ld_Dnais.ForeColor = Color.Black
        Ld_VP.ForeColor = Color.Black
        Ld_Lact.ForeColor = Color.Black
        Ld_JEL.ForeColor = Color.Black
        Ld_JDS.ForeColor = Color.Black
        Ld_Sail.ForeColor = Color.Black
        Ld_statut.ForeColor = Color.Black
        Ld_Num.Text = "Numéro : "
        Ld_Nom.Text = "Nom : "
        Ld_ATQ.Text = "ATQ : "
        Ld_Dnais.Text = "Naissance : "
        Ld_Lact.Text = "Lact. : "
        Ld_JEL.Text = "JEL : "
        Ld_JDS.Text = "JDS : "
        ' The caption must match infoCinq at construction. The same three-way mapping is repeated
        ' in VP_Click and ChargerLesInfos, so a new Info5 value needs a case in all three places.
        Select Case infoCinq
            Case Info5.VelaPrevu : Ld_VP.Text = "Vêlage prévu : "
            Case Info5.Controle : Ld_VP.Text = "Contrôle : "
            Case Info5.AgeEnJours : Ld_VP.Text = "Âge en jours : "
        End Select
        Ld_Sail.Text = "#S :"
        Ld_statut.Text = "Statut :"
        Ld_Num.Top = v1
        Ld_Nom.Top = v2
        Ld_ATQ.Top = v3
        Ld_Dnais.Top = v4
        Ld_VP.Top = v5
        Ld_Lact.Top = v6
        Ld_JEL.Top = v7
        Ld_JDS.Top = v8
        Ld_Sail.Top = v9
        Ld_statut.Top = v10
        Ld_Num.Left = NumGauche
        Ld_Nom.Left = NomGauche
        Ld_ATQ.Left = ATQGauche
        Ld_Dnais.Left = DNAISGauche
        Ld_VP.Left = VPGauche
        Ld_Lact.Left = LactGauche
        Ld_JEL.Left = JELGauche
        Ld_JDS.Left = JDSGauche
        Ld_Sail.Left = SailGauche
        Ld_statut.Left = STATGauche

        ' The hand cursor is set on both the caption and the value of the fifth row because both
        ' are wired to VP_Click below.
        Ld_VP.Cursor = Cursors.Hand

        LB_Num.Parent = Me
        LB_Nom.Parent = Me
        LB_ATQ.Parent = Me
        LB_Dnais.Parent = Me
        LB_VP.Parent = Me
        LB_Lact.Parent = Me
        LB_JEL.Parent = Me
        LB_JDS.Parent = Me
        LB_Sail.Parent = Me
        LB_Statut.Parent = Me


        LB_Num.AutoSize = True
        LB_Nom.AutoSize = True
        LB_ATQ.AutoSize = True
        LB_Dnais.AutoSize = True
        LB_VP.AutoSize = True
        LB_Lact.AutoSize = True
        LB_JEL.AutoSize = True
        LB_JDS.AutoSize = True
        LB_Sail.AutoSize = True
        LB_Statut.AutoSize = True


        LB_Num.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Nom.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_ATQ.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Dnais.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_VP.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Lact.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_JEL.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_JDS.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Sail.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Statut.Font = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
        LB_Num.BackColor = Color.Transparent
        LB_Nom.BackColor = Color.Transparent
        LB_ATQ.BackColor = Color.Transparent
        LB_Dnais.BackColor = Color.Transparent
        LB_VP.BackColor = Color.Transparent
        LB_Lact.BackColor = Color.Transparent
        LB_JEL.BackColor = Color.Transparent
        LB_JDS.BackColor = Color.Transparent
        LB_Sail.BackColor = Color.Transparent
        LB_Statut.BackColor = Color.Transparent

        LB_Num.Top = v1
        LB_Nom.Top = v2
        LB_ATQ.Top = v3
        LB_Dnais.Top = v4
        LB_VP.Top = v5
        LB_Lact.Top = v6
        LB_JEL.Top = v7
        LB_JDS.Top = v8
        LB_Sail.Top = v9
        LB_Statut.Top = v10

        LB_Num.Left = NumTopl
        LB_Nom.Left = NomToph
        LB_ATQ.Left = AtqToph
        LB_Dnais.Left = DNaisToph
        LB_VP.Left = VPTopH
        LB_Lact.Left = LactTopH
        LB_JEL.Left = JTopH
        LB_JDS.Left = JSTopH
        LB_Sail.Left = SailTopH
        LB_Statut.Left = StatutTopH

        LB_VP.Cursor = Cursors.Hand
        AddHandler LB_VP.Click, AddressOf Me.VP_Click
        AddHandler Ld_VP.Click, AddressOf Me.VP_Click
    End Sub

    ''' <summary>
    ''' Advances infoCinq one step, wrapping past Controle (2) back to VelaPrevu (0), and updates
    ''' the caption. It then requeries every field for the stored anid rather than only the fifth
    ''' value.
    ''' </summary>
    Sub VP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        infoCinq += 1
        If infoCinq > Info5.Controle Then
            infoCinq = Info5.VelaPrevu
        End If
        Select Case infoCinq
            Case Info5.VelaPrevu : Ld_VP.Text = "Vêlage prévu : "
            Case Info5.Controle : Ld_VP.Text = "Contrôle : "
            Case Info5.AgeEnJours : Ld_VP.Text = "Âge en jours : "
        End Select

        ' Relies on anid having been set by an earlier ChargerLesInfos call.
        ChargerLesInfos(anid)
    End Sub

    ''' <summary>
    ''' Runs one query against the herd file returned for LeTroup, copies the row into the value
    ''' labels, then loads the photo whose file name the row supplies.
    ''' </summary>
    Sub ChargerLesInfos(ByVal vaani As String)
        anid = vaani
        Dim ConnexionPlanning As OleDb.OleDbConnection
        Dim Commande As OleDb.OleDbCommand
        Dim Requete2 As OleDb.OleDbDataReader = Nothing
        Dim CetAge As String
        Dim RequeteExecutee As String = "SELECT animal.numero, animal.NOM "
        ' Keeps the last ATQ4 characters of ATQ: if ATQ4 were 4 and ATQ had 10 characters, MID
        ' would start at 10 - 3 = 7 and return characters 7 to 10. Shorter values are returned
        ' whole. ATQ4 is concatenated into the SQL text, not passed as a parameter.
        RequeteExecutee += " ,IIF(len(animal.ATQ)<" & ATQ4 & ",animal.ATQ,MID(animal.ATQ,len(animal.ATQ)-(" & ATQ4 & "-1)))  as [atq4] "
        ' nais is stored as a number, and 21548 is subtracted before CDate turns it into a date;
        ' the same offset appears in the VP and ageenj expressions below.
        RequeteExecutee += " ,Format(CDate([nais]-21548),'dd-mm-yyyy') AS [Dnais],lact "
        RequeteExecutee += ",(SELECT top 1 "
        ' Takes the second '|'-separated field of InfoAffiRoulette: for "a|120|95|x", the text
        ' after the first '|' is "120|95|x", and the part before its next '|' is "120".
        RequeteExecutee += "left(mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),instr(mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),'|')-1) As [JEL1] "
        RequeteExecutee += " FROM regie WHERE (ranid =?)and(Not [InfoAffiRoulette] Is Null)and([InfoAffiRoulette]<>'') order by 1 ) as [JEL] "
        RequeteExecutee += ",(SELECT top 1 "
        ' The same technique, nested once more, takes the third field: from "a|120|95|x" it yields
        ' "95", which the code later reduces by 84.
        RequeteExecutee += "left(mid(mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),instr( mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),'|')+1),instr( mid(mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),instr( mid( [InfoAffiRoulette],instr( [InfoAffiRoulette],'|')+1),'|')+1),'|')-1) As [JDS1] "
        RequeteExecutee += "FROM regie WHERE (ranid =?)and(Not [InfoAffiRoulette] Is Null)and([InfoAffiRoulette]<>'') order by 1 ) as [JDS] "
        ' Empty when DateSailf is 0. Otherwise it shows the date DateSailf + 281 as dd-mm-yyyy,
        ' followed in parentheses by that date's distance in days from today, which turns negative
        ' once the date has passed; a date ten days ahead ends with "(10)".
        RequeteExecutee += ",(SELECT top 1 iif(DateSailf=0,'', Format(CDate((DateSailf+281)-21548),'dd-mm-yyyy') & ' (' & ((DateSailf+281)-CLng(Date()+21548) ) & ')' ) "
        RequeteExecutee += " FROM regie WHERE ranid =? )  as [VP] "
        ' ageenj is today's day number under the same offset, minus nais.
        RequeteExecutee += " , Photo ,Statut ,controle, CLng(Date()+21548)-animal.nais as [ageenj]  "
        RequeteExecutee += "FROM animal "
        RequeteExecutee += "WHERE anid =? "
        ' The connection opened here is closed only after the reader loop finishes.
        ConnexionPlanning = ClassDSAConnextion.ConnectFichierTroupeauDSA(LeTroup)
        ConnexionPlanning.Open()
        Try
        Commande = New OleDb.OleDbCommand(RequeteExecutee, ConnexionPlanning)
        ' OleDb binds '?' by position, so these four identical values cover, in order, the JEL,
        ' JDS and VP subqueries and the outer WHERE; adding or removing a placeholder means
        ' changing this count. Val turns the text id into a number and gives 0 for non-numeric
        ' text.
        Commande.Parameters.AddWithValue("?", Val(vaani))
        Commande.Parameters.AddWithValue("?", Val(vaani))
        Commande.Parameters.AddWithValue("?", Val(vaani))
        Commande.Parameters.AddWithValue("?", Val(vaani))
        Requete2 = Commande.ExecuteReader()
        ' anid selects a single animal, so there is normally one row; when there is none, the
        ' labels keep the previous animal's text.
        While Requete2.Read()
            ' Appending "" turns a DBNull field into an empty string instead of failing.
            LB_Num.Text = Requete2(0) & ""
            LB_Nom.Text = Requete2(1) & ""
            LB_ATQ.Text = Requete2(2) & ""
            LB_Dnais.Text = Requete2(3) & ""
            LB_Lact.Text = Requete2(4) & ""
            LB_JEL.Text = Requete2(5) & ""
            LB_JDS.Text = Requete2(6) & ""
            ' Runs only when JDS came back non-empty and expects the field to be numeric text;
            ' "95" becomes 11.
            If LB_JDS.Text <> "" Then LB_JDS.Text = CInt(LB_JDS.Text) - 84
            Select Case infoCinq
                Case Info5.VelaPrevu : LB_VP.Text = Requete2(7) & ""
                Case Info5.Controle : LB_VP.Text = Requete2(10) & ""
                Case Info5.AgeEnJours : LB_VP.Text = Requete2(11) & ""
            End Select
            ' Column 8 is Photo. The added space makes a null Photo read as " ", which the check
            ' below treats as having no photo.
            CetAge = Requete2(8) & " "
            ' NombreSail is called separately with the raw text id, not the Val result.
            LB_Sail.Text = NombreSail(vaani)
            LB_Statut.Text = Requete2(9) & " "
        End While
        Finally
            If Requete2 IsNot Nothing Then Requete2.Close()
            ConnexionPlanning.Close()
        End Try
        Requete2 = Nothing
        Commande = Nothing
        ' Cleared first so the previous animal's image does not remain when the new one has no
        ' photo name or no matching file.
        If Photo.Image IsNot Nothing Then Photo.Image.Dispose()
        Photo.Image = Nothing
        If CetAge <> " " Then
            ' Image.FromFile keeps the file open while the image is in use.
            If System.IO.File.Exists("C:\DorvaVex\Photos\" & CetAge) Then Photo.Image = Image.FromFile("C:\DorvaVex\Photos\" & CetAge)
        End If

    End Sub

End Class
