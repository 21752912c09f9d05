Imports System.Windows.Forms
Imports System.Reflection

''' <summary>
''' Base class for Forms, adding functionality
''' </summary>
Public Class WADFormBase
    Inherits com.sap.bi.et.wad.ui.Forms.Form


#Region " Functions "
    ''' <summary>
    ''' Calls method identified by name for all controls which "have" the method
    ''' </summary>
    Protected Sub AllMyChildren(ByVal iMethodName As String)
        ' The walk starts with the form's child controls. A method of that name on the form itself
        ' is never called.
        InvokeOnAllMyChildren(Me, iMethodName)
    End Sub
    ''' <summary>
    ''' Calls method identified by name for all controls which "have" the method
    ''' </summary>
    Private Sub InvokeOnAllMyChildren(ByVal obj As Control, ByVal MethodName As String)
        ' A child that has the method is invoked, and its own children are skipped. A child
        ' without it, or whose call throws, is searched in turn.
        Dim child As Control
        For Each child In obj.Controls
            Dim Invoked As Boolean = False
            Try
                ' Only a public method is found. If it needs arguments, or the name is ambiguous,
                ' the call throws and the search goes on into that child's children.
                Dim MethodInfoObj As MethodInfo = child.GetType.GetMethod(MethodName)
                If Not MethodInfoObj Is Nothing Then
                    MethodInfoObj.Invoke(child, Nothing)
                    Invoked = True
                Else
                    Invoked = False
                End If
            Catch err As Exception
                Invoked = False
            End Try
            If Not Invoked Then InvokeOnAllMyChildren(child, MethodName)
        Next
    End Sub
#End Region

End Class
