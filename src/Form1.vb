' Loads event records from a comma-separated file into an in-memory table, binds that table to the
' grid, and puts a "Select" link column in front of the data columns. A button loads an Agent
' character and has it speak a fixed sentence. Clicking a cell's content reports the row. The
' character is loaded only on the first button click.
Imports AgentObjects
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridView
Imports System.Data

Public Class Form1
    ''' <summary>
    ''' Stays Nothing until Button1 is clicked.
    ''' </summary>
    Private mSpk As IAgentCtlCharacter
    Private dSet As DataSet


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim merl As String = "merlin"
        Dim mtext As String = "This is a test, Sam"
        ' The character is registered under the name "Merlin", and the Item lookup below must use
        ' that same name.
        AxAgent1.Characters.Load("Merlin", merl + ".acs")
        mSpk = AxAgent1.Characters.Item("Merlin")
        mSpk.Show()
        ' The leading tags set speech speed and pitch for the text that follows.
        mSpk.Speak("\spd=150\\pit=100\" & mtext)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim words() As String
        Dim strng As String = ""
        Dim strd As StreamReader = Nothing
        'prepare the dataset with empty table and create columns
        dSet = New DataSet
        dSet.Tables.Add("Events")
        With dSet.Tables("Events")
            ' Freq and Agent are Int32, so the text fields put into them are converted when
            ' assigned, and non-integer text makes that assignment fail.
            .Columns.Add("Dat", System.Type.GetType("System.String"))
            .Columns.Add("Tim", System.Type.GetType("System.String"))
            .Columns.Add("Descr", System.Type.GetType("System.String"))
            .Columns.Add("Freq", System.Type.GetType("System.Int32"))
            .Columns.Add("Agent", System.Type.GetType("System.Int32"))
            ' create instance of Streamreader
            strd = New StreamReader("C:\progra~1\talarm\events")
            Dim rowOfData As DataRow
            While (Not strd.EndOfStream)
                strng = strd.ReadLine()
                ' Shorter lines are skipped as blank, and so are lines of fewer than five
                ' comma-separated fields.
                If Len(strng) >= 5 Then
                    words = Split(strng, ",")
                    ' Skips a header line whose first field is "Date" and any line with fewer than
                    ' five fields, such as "a,b,c". Fields after the fifth are ignored.
                    If words(0) = "Date" Or words.Length < 5 Then Continue While
                    rowOfData = .NewRow()
                    rowOfData("Dat") = words(0)
                    rowOfData("Tim") = words(1)
                    rowOfData("Descr") = words(2)
                    rowOfData("Freq") = words(3)
                    rowOfData("Agent") = words(4)
                    .Rows.Add(rowOfData)
                End If
            End While
            'Close Streamreader
            strd.Close()
            strd = Nothing
            'fill the Datagrid
            DGrid.DataSource = dSet
            DGrid.DataMember = "Events"
            Dim LnkColSelect As New DataGridViewLinkColumn
            ' Inserted at index 0 after binding, so the bound columns follow it; a link column
            ' takes its settings once it is in the grid.
            DGrid.Columns.Insert(0, LnkColSelect)
            With LnkColSelect
                .Text = "Select"
                .HeaderText = "Select"
                .ToolTipText = "Select for updating."
                .DataPropertyName = "Select"
                .ActiveLinkColor = Color.White
                .LinkBehavior = LinkBehavior.SystemDefault
                .LinkColor = Color.Blue
            End With
            Dim row As DataGridViewRow
            ' Each row's link cell gets its text here, because no table column supplies it.
            For Each row In DGrid.Rows
                row.Cells(0).Value = "Select"
            Next row
        End With
        ' The grid keeps the data through its DataSource, so the field can be released.
        dSet = Nothing
        DGrid.Refresh()
    End Sub



    Private Sub DGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGrid.CellClick

    End Sub
    Private Sub DGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGrid.CellContentClick
        ' RowIndex is zero-based, and this event fires for content clicks in any column, not just
        ' the link column.
        MsgBox("Clicked in Row: " & e.RowIndex)

    End Sub


    Private Sub DGrid_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGrid.CellEnter
    End Sub
End Class
