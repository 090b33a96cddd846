' Stand-in for Microsoft Agent, which cannot be had here: the characters that the program loads,
' shows, moves, has speak and play. Each action is written as a line to standard output.
Namespace AgentObjects

    Public Interface IAgentCtlCharacter
        ReadOnly Property Visible As Boolean
        ReadOnly Property AnimationNames As IEnumerable
        Sub Show()
        Sub Hide()
        Sub MoveTo(ByVal x As Short, ByVal y As Short)
        Sub Speak(ByVal Text As String)
        Sub Play(ByVal Animation As String)
        Sub [Stop]()
    End Interface

    Public Interface IAgentCtlCharacterEx
        Inherits IAgentCtlCharacter
    End Interface

    ' A loaded character. Its file lists its animation names, one a line.
    Public Class AgentCharacter
        Implements IAgentCtlCharacterEx

        Private ReadOnly Id As String
        Private ReadOnly Animations As String()
        Private IsVisible As Boolean

        Public Sub New(ByVal Id As String, ByVal FilePath As String)
            Me.Id = Id
            Animations = File.ReadAllLines(FilePath)
        End Sub

        Public ReadOnly Property Visible As Boolean Implements IAgentCtlCharacter.Visible
            Get
                Return IsVisible
            End Get
        End Property

        Public ReadOnly Property AnimationNames As IEnumerable Implements IAgentCtlCharacter.AnimationNames
            Get
                Return Animations
            End Get
        End Property

        Public Sub Show() Implements IAgentCtlCharacter.Show
            IsVisible = True
            Tell("shows")
        End Sub

        Public Sub Hide() Implements IAgentCtlCharacter.Hide
            IsVisible = False
            Tell("hides")
        End Sub

        Public Sub MoveTo(ByVal x As Short, ByVal y As Short) Implements IAgentCtlCharacter.MoveTo
            Tell("moves to: " & x & ", " & y)
        End Sub

        Public Sub Speak(ByVal Text As String) Implements IAgentCtlCharacter.Speak
            Tell("speaks: " & Text)
        End Sub

        Public Sub Play(ByVal Animation As String) Implements IAgentCtlCharacter.Play
            Tell("plays: " & Animation)
        End Sub

        Public Sub [Stop]() Implements IAgentCtlCharacter.Stop
            Tell("stops")
        End Sub

        Private Sub Tell(ByVal Action As String)
            Console.WriteLine(Id & " " & Action)
        End Sub
    End Class

    ' The characters of a control, by id.
    Public Class AgentCharacters
        Private ReadOnly Loaded As New Dictionary(Of String, AgentCharacter)(StringComparer.OrdinalIgnoreCase)

        ' Loads a character from its file in the characters folder, <windir>\msagent\chars;
        ' fails when the file is not there.
        Public Sub Load(ByVal Id As String, ByVal FileName As String)
            Dim Folder As String = Path.Combine(Environment.GetEnvironmentVariable("windir") & "", "msagent", "chars")
            Dim Found As String = Nothing
            If Directory.Exists(Folder) Then
                Found = Directory.GetFiles(Folder).FirstOrDefault( _
                      Function(F) String.Equals(Path.GetFileName(F), FileName, StringComparison.OrdinalIgnoreCase))
            End If
            If Found Is Nothing Then Throw New FileNotFoundException("No such character: " & FileName)
            Loaded(Id) = New AgentCharacter(Id, Found)
        End Sub

        Default Public ReadOnly Property Item(ByVal Id As String) As IAgentCtlCharacterEx
            Get
                Return Loaded(Id)
            End Get
        End Property

        Public Sub Unload(ByVal Id As String)
            Loaded.Remove(Id)
        End Sub
    End Class

End Namespace
