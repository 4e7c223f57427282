Public Class StartTests

    ''' <summary>
    ''' Starts the program, answers its splash, and closes the calculator once it stands alone.
    ''' Returns the splash's heading and the calculator's company text.
    ''' </summary>
    Private Shared Function Start(ByVal Agree As Boolean) As String
        Dim Seen As String = ""
        WhileOpen(Sub()
                      Try
                          CopiousDigitus.Main()
                      Catch ex As NullReferenceException When ex.StackTrace.Contains("SetMenu")
                          ' Mono's own, when a form with a menu closes during its Load.
                      End Try
                  End Sub,
                  Sub(OpenForm)
                      Dim Splash As DPCDSplash = TryCast(OpenForm, DPCDSplash)
                      If Splash IsNot Nothing Then
                          Seen = Splash.Label3.Text
                          Click(If(Agree, Splash.btnAgree, Splash.btnDisagree))
                      ElseIf Application.OpenForms.Count = 1 Then
                          Dim Calc As CopiousDigitus = OpenForm
                          Seen &= "|" & Calc.Visible & "|" & Calc.lblCompanyInfo.Text
                          Calc.Close()
                      End If
                  End Sub)
        Return Seen
    End Function

    <Fact>
    Public Sub IAgreeOpensTheCalculator()
        Assert.Equal("Usage Agreement|True|Northgate Copious Digitus Calculator" & vbCrLf & "Version 1.0" & vbCrLf & "Unlimited Digits", Start(True))
    End Sub

    Private Shared Sub DisagreeInThisDomain()
        AppDomain.CurrentDomain.SetData("Seen", Start(False))
    End Sub

    ''' <summary>
    ''' Application.Exit ends every later message loop of its domain, so this start runs in one
    ''' of its own.
    ''' </summary>
    <Fact>
    Public Sub IDisagreeEndsTheProgram()
        Dim Domain As AppDomain = AppDomain.CreateDomain("Disagree", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Domain.DoCallBack(AddressOf DisagreeInThisDomain)
            Assert.Equal("Usage Agreement", Domain.GetData("Seen"))
        Finally
            AppDomain.Unload(Domain)
        End Try
    End Sub
End Class
