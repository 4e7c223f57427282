Imports System.Reflection

' The forms hold one message loop between them, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the forms as a user would: raises a control's own Click and KeyPress events, and answers
''' the modal windows that the program opens while it runs.
''' </summary>
Public Module Ui

    Private Sub Raise(ByVal Ctrl As Control, ByVal Method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ctrl, New Object() {e})
    End Sub

    Public Sub Click(ByVal ParamArray Ctrls() As Control)
        For Each Ctrl As Control In Ctrls
            Raise(Ctrl, "OnClick", EventArgs.Empty)
        Next
    End Sub

    ''' <summary>
    ''' Types one character and returns True when the control lets it through.
    ''' </summary>
    Public Function Press(ByVal Ctrl As Control, ByVal KeyChar As Char) As Boolean
        Dim e As New KeyPressEventArgs(KeyChar)
        Raise(Ctrl, "OnKeyPress", e)
        Return Not e.Handled
    End Function

    ''' <summary>
    ''' Runs Act while a timer hands every open form to Answer, ten times a second.
    ''' </summary>
    Public Sub WhileOpen(ByVal Act As Action, ByVal Answer As Action(Of Form))
        Dim Tick As New Timer With {.Interval = 100}
        AddHandler Tick.Tick, Sub()
                                  For Each OpenForm As Form In New ArrayList(Application.OpenForms)
                                      Answer(OpenForm)
                                  Next
                              End Sub
        Tick.Start()
        Try
            Act()
        Finally
            Tick.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Runs Act, closes each message box it shows, and returns their captions.
    ''' </summary>
    Public Function Messages(ByVal Act As Action) As String
        Dim Captions As String = ""
        WhileOpen(Act, Sub(OpenForm)
                           If OpenForm.GetType().Name = "MessageBoxForm" Then
                               Captions &= OpenForm.Text & ";"
                               OpenForm.Close()
                           End If
                       End Sub)
        Return Captions
    End Function

End Module
