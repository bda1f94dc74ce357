Imports System.Runtime.Remoting.Messaging

''' <summary>
''' Mono here has no browser engine, so a WebBrowser keeps nothing of its DocumentText. This stands
''' in for the control's engine (its Document and DocumentElement) and records the HTML the
''' program hands to DocumentText.
''' </summary>
Friend Class HtmlFaenger
    Inherits Runtime.Remoting.Proxies.RealProxy
    Private ReadOnly Ablage As HtmlFaenger
    Public Html As String = ""

    Private Sub New(ByVal Typ As Type, ByVal Ablage As HtmlFaenger)
        MyBase.New(Typ)
        Me.Ablage = If(Ablage, Me)
    End Sub

    ''' <summary>Puts the recorder into the browser and returns it.</summary>
    Shared Function Einsetzen(ByVal Browser As WebBrowser) As HtmlFaenger
        Dim Feld = GetType(WebBrowserBase).GetField("webHost", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim Faenger As New HtmlFaenger(Feld.FieldType, Nothing)
        Feld.SetValue(Browser, Faenger.GetTransparentProxy())
        Return Faenger
    End Function

    Public Overrides Function Invoke(ByVal Nachricht As IMessage) As IMessage
        Dim Aufruf = CType(Nachricht, IMethodCallMessage)
        Dim Rueckgabe = CType(Aufruf.MethodBase, Reflection.MethodInfo).ReturnType
        Dim Ergebnis As Object = Nothing
        If Aufruf.MethodName = "set_OuterHTML" Then Ablage.Html = CStr(Aufruf.Args(0))
        If Aufruf.MethodName = "get_Document" Or Aufruf.MethodName = "get_DocumentElement" Then
            Ergebnis = New HtmlFaenger(Rueckgabe, Ablage).GetTransparentProxy()
        ElseIf Rueckgabe.IsValueType And Rueckgabe IsNot GetType(Void) Then
            Ergebnis = Activator.CreateInstance(Rueckgabe)
        End If
        Return New ReturnMessage(Ergebnis, Nothing, 0, Aufruf.LogicalCallContext, Aufruf)
    End Function
End Class
