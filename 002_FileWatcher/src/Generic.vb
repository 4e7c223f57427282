' Holds the program-wide timer settings and wraps the registry-backed SaveSetting and GetSetting
' of Visual Basic. Both wrappers store under the fixed application name unless bUseGlobalAppName
' is False, and both swallow any exception.
Option Strict On
Option Explicit On 

Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Strings


Module Generic
    Public Const Global_App_Name As String = "TelnoRia"

    ''' <summary>
    ''' The interval is kept in milliseconds; 3000 is 3 seconds.
    ''' </summary>
    Public TimeInterval As Long = 3000
    ''' <summary>
    ''' IsSeconds only picks the unit the Options form shows and edits.
    ''' </summary>
    Public IsSeconds As Boolean = True
    Public IsTrial As Boolean = True

    Public Function SaveSetting( _
         ByVal AppName As String, _
         ByVal Section As String, _
         ByVal Key As String, _
         ByVal Setting As String, _
         Optional ByVal bUseGlobalAppName As Boolean = True) As Object

        Try
            Call Microsoft.VisualBasic.SaveSetting( _
                CType(IIf(bUseGlobalAppName = True, Global_App_Name, AppName), String), _
                Section, Key, Setting)
        Catch ex As System.Exception
        End Try
    End Function

    Public Function GetSetting( _
            ByVal AppName As String, _
            ByVal Section As String, _
            ByVal Key As String, _
            Optional ByVal _Default As String = "", _
            Optional ByVal bUseGlobalAppName As Boolean = True) As String
        Try
            ' If the read throws, the result stays Nothing rather than _Default.
            GetSetting = Microsoft.VisualBasic.GetSetting( _
                CType(IIf(bUseGlobalAppName = True, Global_App_Name, AppName), String), _
                Section, Key, _Default)
        Catch ex As System.Exception
        End Try
    End Function

End Module
