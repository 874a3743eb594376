Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports System.IO
Module Utilities

    ''' <summary>
    ''' A file that exists but is empty is deleted and reported as missing, so a True result always
    ''' means a file with content.
    ''' </summary>
    Function Exists(ByRef file_name As String) As Boolean
        If Dir(file_name) <> "" Then
            If FileLen(file_name) = 0 Then
                Kill(file_name)
                Exists = False
            Else
                Exists = True
            End If
        Else
            Exists = False
        End If
    End Function

    ''' <summary>
    ''' On a tie b is returned; max returns a on a tie.
    ''' </summary>
    Function min(ByRef a As Double, ByRef b As Double) As Double
        If a < b Then
            min = a
        Else
            min = b
        End If
    End Function

    Function max(ByRef a As Double, ByRef b As Double) As Double
        If a < b Then
            max = b
        Else
            max = a
        End If
    End Function

    Function euclidDist(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Integer
        ' The result is rounded to a whole number on return: (0,0) to (3,4) gives 5, and (0,0) to
        ' (1,1) gives 1.
        euclidDist = (((x1 - x2) ^ 2 + (y1 - y2) ^ 2) ^ 0.5)
    End Function
    Function fileFromPath(ByVal path As String) As String

        ' The test is greater than 0, not -1, so a path whose only separator is its first
        ' character comes back whole.
        If path.LastIndexOf(IO.Path.DirectorySeparatorChar) > 0 Then
            fileFromPath = path.Substring(path.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Else
            fileFromPath = path
        End If
    End Function

    '***********************************************************************************
    ' pop the XML tree from code
    '    ie DisplayXmlFile(xmldoc, treeView1)
    Public Sub DisplayXmlFile(ByVal xmldoc As System.Xml.XmlDocument, ByVal tvw As System.Windows.Forms.TreeView)
        ' Item(0) is the first node of the whole collection, which is this document's node only
        ' when the tree started empty.
        DisplayXmlNode(xmldoc, tvw.Nodes)
        ' Expand the first node.
        tvw.Nodes.Item(0).Expand()
    End Sub
    Public Sub DisplayXmlNode(ByVal xmlnode As System.Xml.XmlNode, ByVal nodes As System.Windows.Forms.TreeNodeCollection)
        Dim subnode As System.Xml.XmlNode
        Dim newnode As System.Windows.Forms.TreeNode
        Dim new_attr_node As System.Windows.Forms.TreeNode
        Dim attr As System.Xml.XmlAttribute


        newnode = nodes.Add(xmlnode.Name)
        ' Customize the node based on value type.
        Select Case xmlnode.NodeType
            Case System.Xml.XmlNodeType.Element
                ' Add "(ATTRIBUTES)" if attributes exist because
                ' they are not part of the tree.
                If xmlnode.Attributes.Count > 0 Then
                    new_attr_node = newnode.Nodes.Add("(ATTRIBUTES)")
                    ' Create a node for each attribute and
                    ' add it to the (ATTRIBUTES) node.
                    For Each attr In xmlnode.Attributes
                        new_attr_node.Nodes.Add(attr.Name & " = '" & attr.Value & "'")
                    Next attr
                End If
            Case System.Xml.XmlNodeType.Text, System.Xml.XmlNodeType.CDATA
                ' Text and CDATA nodes show their content in place of the "#text" or
                ' "#cdata-section" name added above.
                newnode.Text = xmlnode.Value
            Case System.Xml.XmlNodeType.Comment
                newnode.Text = "<!--" & xmlnode.Value & "-->"
            Case System.Xml.XmlNodeType.ProcessingInstruction, System.Xml.XmlNodeType.XmlDeclaration
                newnode.Text = "<?" & xmlnode.Name & " " & xmlnode.Value & "?>"
        End Select
        ' Add all the children of this node.
        subnode = xmlnode.FirstChild
        ' Recursion goes one call deeper for each level of nesting in the XML.
        Do Until subnode Is Nothing
            DisplayXmlNode(subnode, newnode.Nodes)
            subnode = subnode.NextSibling
        Loop
    End Sub

End Module
