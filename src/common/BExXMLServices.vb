Imports System.Xml

Namespace Global.com.sap.bi.et.common.BExXMLServices

    ''' <summary>
    ''' The program's XML document.
    ''' </summary>
    Public Class BExXMLDoc
        Inherits XmlDocument
    End Class

    Public Class BExXMLShared

        Public Shared Sub removeAllChildren(ByVal iNode As XmlNode)
            While iNode.HasChildNodes
                iNode.RemoveChild(iNode.FirstChild)
            End While
        End Sub

        ''' <summary>
        ''' Imports the element, with its content, into the node's document and makes it the
        ''' node's first child.
        ''' </summary>
        Public Shared Function importAsFirstChild(ByVal iNode As XmlNode, ByVal iElement As XmlElement) As XmlNode
            Return iNode.PrependChild(iNode.OwnerDocument.ImportNode(iElement, True))
        End Function

    End Class

End Namespace
