Imports System.Windows.Forms

Namespace EvroRio
'Basic Messaging etc which can quickly be inserted in forms, etc

Public NotInheritable Class AwbMsg

#Region "Type Defs"
   ''' <summary>
   ''' Warning and Errors both show the exclamation icon in AwbOKMsg; only FatalError shows the
   ''' critical icon and only Info the information icon.
   ''' </summary>
   Enum MsgType
      Info
      Warning
      Errors
      FatalError
   End Enum
#End Region
#Region "Constructor"
   Public Sub New()
   End Sub
#End Region
#Region "Unexpected Error Handler"
   ''' <summary>
   ''' Displays error handler to user with and sys error message
   ''' </summary>
   Public Shared Sub UtlErr(pErr As String, pMethod As String)
      'Method name where error occured
      'Error string

      'Set cursor 
      Cursor.Current = Cursors.Default

      'Display message
      Dim vMsg As String = vbCrLf & vbCrLf & pErr & vbCrLf & vbCrLf & _
                  "Caught in method: " & pMethod
      ' The cursor is reset before this modal box so a wait cursor left by the failing operation
      ' does not stay while the user reads it.
      AwbOKMsg("The following unexpected error has occurred:" & vMsg, "ERROR", MsgType.FatalError)

   End Sub
#End Region

#Region "Msg Displays"
   ''' <summary>
   ''' simple utility function to reduce typing of "AstroWorkBench - " prefix to every OK message box
   ''' </summary>
   Public Shared Sub AwbOKMsg(pMsg As String, Optional pTitle As String = "", Optional pType As MsgType = MsgType.Errors)
      ' An empty title gives the bare product name, never one ending in " - ".
      Dim vTitle As String
      If pTitle = "" Then
         vTitle = "AstroWorkBench"
      Else
         vTitle = "AstroWorkBench - " & pTitle
      End If
      Select Case pType
         Case MsgType.FatalError : MsgBox(pMsg, MsgBoxStyle.Critical, vTitle)
         Case MsgType.Errors : MsgBox(pMsg, MsgBoxStyle.Exclamation, vTitle)
         Case MsgType.Warning : MsgBox(pMsg, MsgBoxStyle.Exclamation, vTitle)
         Case MsgType.Info : MsgBox(pMsg, MsgBoxStyle.Information, vTitle)
      End Select
   End Sub

   ''' <summary>
   ''' simple utility function to reduce typing of "AstroWorkBench - " prefix to every  message box calls
   ''' returns an value which coul then be teasted in the calling method
   ''' </summary>
   Public Shared Function AwbMsgOK(pMsg As String, pStyle As MsgBoxStyle, Optional pTitle As String = "") As Short
      Dim vTitle As String
      If pTitle = "" Then
         vTitle = "AstroWorkBench"
      Else
         vTitle = "AstroWorkBench - " & pTitle
      End If
      ' MsgBox returns a MsgBoxResult whose values are small enough for Short, so callers compare
      ' the result against MsgBoxResult values cast the same way.
      Return CShort(MsgBox(pMsg, pStyle, vTitle))
   End Function

   ''' <summary>
   ''' An unexpected error caught in pMethod: shown through UtlErr.
   ''' </summary>
   Public Shared Sub MsgFatal(pMsg As String, pMethod As String)
      UtlErr(pMsg, pMethod)
   End Sub

   ''' <summary>
   ''' An OK message with the information icon; the result is the button pressed.
   ''' </summary>
   Public Shared Function MsgOK(pMsg As String, Optional pTitle As String = "") As DialogResult
      Return CType(AwbMsgOK(pMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, pTitle), DialogResult)
   End Function

   ''' <summary>
   ''' A Yes/No question; the result is DialogResult.Yes or DialogResult.No.
   ''' </summary>
   Public Shared Function MsgYesNo(pMsg As String, Optional pTitle As String = "") As DialogResult
      Return CType(AwbMsgOK(pMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, pTitle), DialogResult)
   End Function
#End Region
End Class
End Namespace
