Imports Microsoft.WindowsCE.Forms
Imports System.IO
Imports System.Xml

Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged
    End Sub

    Dim txtlng As Long = 0 'iil messaggio txtlng serve a bloccare l'evento in caso di cancellazione dopo la selezione di un testo (evento non voluto)

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' KeyPress sets txtlng to the selection length, so when a key replaces selected text, that
        ' one TextChanged is skipped and the counter reset; backspace never sets it, so deletions
        ' are still checked.
        If txtlng > 0 Then   'se txtlng > 0 prosegui senza controllare nulla (dico io!)
            txtlng = 0
            Exit Sub
        End If
        Dim posizione As Long
        ' The handler is detached because assigning TextBox1.Text below would raise TextChanged
        ' again and re-enter this method.
        RemoveHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged  'blocco l'evento sul TextBox.textchanged
        ' Assigning Text moves the caret, so its position is saved here and put back afterwards;
        ' it is also the point from which hvall measures what remains.
        posizione = TextBox1.SelectionStart
        TextBox1.Text = hvall(TextBox1.Text, posizione)
        Label1.Text = midcount + rescount
        TextBox1.SelectionStart = posizione
        AddHandler TextBox1.TextChanged, AddressOf TextBox1_TextChanged    'sblocco l'evento sul TextBox.textchanged

    End Sub 'al cambiamento del testo del TextBox invoco il modulo hvall il quale passandomi un array di valori mi consente di settare le variabili 'midcount' e 'rescount' contenenti il numero di palindromi lunghi riconosciuti e lunghezza residua da esaminare in base alla posizione in cui si trova il cursore

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'la variabile current indica se stiamo solo editando un testo nuovo (=-1) o se stiamo modificando un testo ricevuto in input da "apri" (current >-1) 
        current = -1   'la utilizzo qui per inzializzare un testo ncolle
        TextBox1.Text = ""
        TextBox1.Focus()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' Salva la registrazione corrente sul file hvall.xml (il file non potrà avere più di 100 registrazioni)
        Dim titlebox As box = New box
        Dim ind As Long  'index della registrazione
        Dim r As Long    'variabile di validazione in caso di sovrascrittura

        Try
            ' Called directly so Label1 holds an up-to-date value before it is stored as lenqt.
            TextBox1_TextChanged(sender, e)   'richiamo l'evento textchanged per aggiornare il campo label della lunghezza residua
            ' readdata resets acounter and reloads myarray from the file, so current and acounter
            ' index the reloaded rows.
            If Not readdata() Then Exit Sub 'copio tutto il file nella memory array table
            If current > -1 Then ' Controllo se il testo è stato preso da apri altrimenti lo memorizzo come nuovo
                titst = myarray(current, 2)
                r = MsgBox("Sovrascrivere il precedente '" & myarray(current, 2) & "' ?", MsgBoxStyle.YesNo)
                If r = vbYes Then 'gestisco la possibilità di richieste di sovrascrittura
                    ind = current
                Else
                    titst = myarray(current, 0)
                    titlebox.ShowDialog()
                    ' If titst is empty after the dialog, nothing is saved and the file is left
                    ' untouched.
                    If Len(titst) = 0 Then Exit Sub
                    ' New entries are appended at index acounter, one past the last row read.
                    ind = acounter
                    acounter = acounter + 1
                End If
            Else  'altrimenti inserisco nuova voce nella mia array table 
                titst = TextBox1.Text
                titlebox.ShowDialog()
                If Len(titst) = 0 Then Exit Sub
                ind = acounter
                acounter = acounter + 1
            End If
            ' Later saves of this text offer to overwrite the same row.
            current = ind
            myarray(ind, 0) = TextBox1.Text
            myarray(ind, 1) = Label1.Text
            myarray(ind, 2) = titst
            ' scrivi il documento hvall.xml con il nuovo dato o sostituito
            Dim workfile As New XmlTextWriter(returnpath() & "\hvall.xml", Nothing)
            workfile.Formatting = Formatting.Indented
            workfile.Namespaces = True
            workfile.Indentation = 4

            workfile.WriteStartDocument(False)
            workfile.WriteStartElement("palyndromes")
            ' The whole file is rewritten from myarray on every save.
            For r = 0 To acounter - 1
                workfile.WriteStartElement("row", Nothing)
                workfile.WriteStartElement("col", Nothing)
                ' Attribute order quote, lenqt, title must stay as is, because readdata maps
                ' attributes to columns 0, 1, 2 by position, not by name.
                workfile.WriteAttributeString("quote", myarray(r, 0))
                workfile.WriteAttributeString("lenqt", myarray(r, 1))
                workfile.WriteAttributeString("title", myarray(r, 2))
                workfile.WriteEndElement()
                workfile.WriteEndElement()
            Next
            workfile.WriteEndElement()
            workfile.WriteEndDocument()

            workfile.Flush()
            workfile.Close()

        Catch ex As IndexOutOfRangeException
            ' myarray holds no more rows.
            MessageBox.Show("non è possibile salvare più di 100 palindromi")
        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message)
        End Try


    End Sub

    Private Function readdata() As Boolean
        ' legge il documento hvall.xml e lo scrive nella work table; False se il file c'è ma non si legge tutto
        Dim xtrwork As XmlTextReader = New XmlTextReader(returnpath() & "\hvall.xml")
        ' With no resolver, external DTDs or entities referenced by the file are not fetched.
        xtrwork.XmlResolver = Nothing
        Dim r As Integer
        acounter = 0
        Try
            While xtrwork.Read()
                Select Case xtrwork.NodeType
                    Case XmlNodeType.Element
                        Select Case xtrwork.Name
                            Case "col"
                                ' Attribute index r becomes the column, so a col with attributes
                                ' in another order fills the wrong columns.
                                For r = 0 To xtrwork.AttributeCount - 1
                                    xtrwork.MoveToAttribute(r)
                                    myarray(acounter, r) = xtrwork.Value   'salvo gli attributi nella multuarray
                                Next
                                acounter = acounter + 1
                        End Select
                End Select
            End While
            xtrwork.Close()

        Catch ex As Exception
            xtrwork.Close()
            ' A missing file on first use throws before any row is read; acounter is then 0 and no
            ' message is shown.
            If Not TypeOf ex Is FileNotFoundException Then
                MessageBox.Show("Errore: " & ex.Message)     'in caso di errore dovuto a qualsiasi ragione file corrotto, caricamento fallito etc visualizza messaggio
                Return False
            End If
        End Try
        Return True
    End Function

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim i As Integer
        Try
            readdata() 'copio tutto il file nella memory array table
            If acounter > 0 Then 'popolo la listbox per presentarne i contenuti
                For i = 0 To acounter - 1
                    ' Item i of the list is row i of myarray and of the file; selection and
                    ' deletion use the list index as the row index.
                    ListBox1.Items.Add("(" & myarray(i, 1) & ") " & myarray(i, 2))
                Next i
                ' The list covers the text box, and the menu and text box are disabled until an
                ' item is picked, deleted or the list is cancelled.
                ListBox1.Visible = True  'mostra listbox che ha le dimensioni del textbox
                enablemenu(False)  'disabilita il menu
            Else
                MsgBox("Nessuna registrazione", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message)
        End Try

        TextBox1.Focus()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        'consente poi selezionare un elemento della listbox e visualizzarne quote e lunghezza nello schermo principale
        If ListBox1.SelectedIndex > -1 Then
            ' Setting the text runs TextChanged, which recomputes Label1; the stored length is
            ' assigned afterwards so it is what stays shown.
            TextBox1.Text = myarray(ListBox1.SelectedIndex, 0)
            Label1.Text = myarray(ListBox1.SelectedIndex, 1)
            ' A later save will offer to overwrite this row.
            current = ListBox1.SelectedIndex 'settando current significo che la quota sarà modificata
        End If
        ListBox1.Items.Clear()
        ListBox1.Visible = False 'elimina la listbox
        enablemenu(True)       'abilita il menu
        TextBox1.Focus()

    End Sub


    Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
        'il tasto destro sceglie la voce sotto il puntatore senza caricarla, per Elimina / Seleziona del menu contestuale
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            RemoveHandler ListBox1.SelectedIndexChanged, AddressOf ListBox1_SelectedIndexChanged
            ListBox1.SelectedIndex = ListBox1.IndexFromPoint(e.X, e.Y)
            AddHandler ListBox1.SelectedIndexChanged, AddressOf ListBox1_SelectedIndexChanged
        End If
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' il messaggio txtlng serve a bloccare l'evento in caso di cancellazione dopo la selezione di un testo (evento non voluto)
        txtlng = IIf(e.KeyChar = ControlChars.Back, 0, TextBox1.SelectionLength)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' deldata reloads the file and rewrites every row except the one at this list index.
        If ListBox1.SelectedIndex > -1 Then deldata(ListBox1.SelectedIndex)
        ListBox1.Items.Clear()
        ListBox1.Visible = False
        enablemenu(True)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        ListBox1_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ListBox1.Items.Clear()
        ListBox1.Visible = False
        enablemenu(True)
    End Sub

    Private Sub deldata(ByVal index As Long)
        'per effettuare una cancellazione devo salvare tut il file senza la quota cancellata
        Dim i As Long
        Try
            If Not readdata() Then Exit Sub 'copio tutto il file nella memory array table
            Dim workfile As New XmlTextWriter(returnpath() & "\hvall.xml", Nothing)
            workfile.Formatting = Formatting.Indented
            workfile.Namespaces = True
            workfile.Indentation = 4
            workfile.WriteStartDocument(False)
            workfile.WriteStartElement("palyndromes")
            For i = 0 To acounter - 1
                If i <> index Then
                    workfile.WriteStartElement("row", Nothing)
                    workfile.WriteStartElement("col", Nothing)
                    workfile.WriteAttributeString("quote", myarray(i, 0))
                    workfile.WriteAttributeString("lenqt", myarray(i, 1))
                    workfile.WriteAttributeString("title", myarray(i, 2))
                    workfile.WriteEndElement()
                    workfile.WriteEndElement()
                End If
            Next
            workfile.WriteEndElement()
            workfile.WriteEndDocument()
            workfile.Flush()
            workfile.Close()
            ' The text loaded with Apri moves up a row when an earlier row goes, and is new again when its own row goes.
            If current = index Then current = -1
            If current > index Then current = current - 1
        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message)
        End Try
    End Sub

    Private Sub enablemenu(ByVal bol As Boolean)
        'procedura utilizzata per settare lo STATUS del menu up in caso di listbox visibile
        TextBox1.Enabled = bol
        MenuItem1.Enabled = bol
        MenuItem2.Enabled = bol
        MenuItem3.Enabled = bol
        MenuItem4.Enabled = bol

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        'imposta sfondo scuro
        MenuItem10.Checked = False
        MenuItem9.Checked = True
        TextBox1.BackColor = Color.DarkBlue
        TextBox1.ForeColor = Color.White
        backc = Color.Gold
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        'imposta sfondo chiaro
        MenuItem10.Checked = True
        MenuItem9.Checked = False
        TextBox1.BackColor = Color.Gold
        TextBox1.ForeColor = Color.Black
        backc = Color.Gold
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        'seleziona font grassetto
        If MenuItem12.Checked = True Then
            TextBox1.Font = New Font(TextBox1.Font.Name, TextBox1.Font.Size, FontStyle.Regular)
            MenuItem12.Checked = False
        Else
            TextBox1.Font = New Font(TextBox1.Font.Name, TextBox1.Font.Size, FontStyle.Bold)
            MenuItem12.Checked = True
        End If
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        'seleziona font piccolo
        If MenuItem13.Checked = True Then
            ' Checked means the small size, 9 points, which matches the designer's initial font.
            TextBox1.Font = New Font(TextBox1.Font.Name, 11, TextBox1.Font.Style)
            MenuItem13.Checked = False
        Else
            TextBox1.Font = New Font(TextBox1.Font.Name, 9, TextBox1.Font.Style)
            MenuItem13.Checked = True
        End If
    End Sub

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        htmlhelp()
    End Sub

    Private Sub Form1_resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'grazie a questa funzione posso gestire le dimensioni dello schermo indipendentemente da come cè impostato

        If Screen.PrimaryScreen.Bounds.Height > Screen.PrimaryScreen.Bounds.Width Then
            TextBox1.Location = New System.Drawing.Point(0, 0)
            TextBox1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 198)
            Label1.Location = New System.Drawing.Point(0, 200)
            Label1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 67)
            ListBox1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 268)
        Else
            TextBox1.Location = New System.Drawing.Point(0, 0)
            TextBox1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 128)
            Label1.Location = New System.Drawing.Point(0, 130)
            Label1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 67)
            ListBox1.Size = New System.Drawing.Size(Screen.PrimaryScreen.Bounds.Width, 196)
        End If


    End Sub


End Class
