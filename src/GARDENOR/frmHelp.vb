' Builds a help table of contents in a tree view from text downloaded over HTTP and shows the page
' behind each clicked entry in a web browser control. On load, a root node is tagged with depth 0
' and the download address, then LoadTree fetches the text once and scans it item by item, handing
' each level, caption and ID to CreateTreeViewNode. Each new node becomes the starting point for
' placing the next one, so the order of items in the text decides the hierarchy. Every node
' carries a NodeInfo in its Tag, which the click handler reads to build the address to open.
Imports System.IO
Imports System.Net

Public Class frmHelp

    Dim strHelpLang As String = String.Empty
    Dim strHelpHost As String = String.Empty
    Dim strWWWFile As String = String.Empty
    Dim strZipFile As String = "help_abi.zip"

    Private Structure NodeInfo

        Public Address As String

        Public Caption As String

        Public Depth As Integer

    End Structure

    Private Sub frmHelp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strUrl As String

        ' strHelpHost is the host part of every URL built on this form.
        If strHelpLang = String.Empty Or strHelpLang.ToLower = "default" Then
            strHelpLang = "wwwmax.et"
            strHelpHost = "maz.htm"
        End If

        ' FullPath of any node joins the captions with ! instead of a backslash.
        tvHelpItems.PathSeparator = "!"
        Dim node As TreeNode = tvHelpItems.Nodes.Add("Abiinfo")
        node.ImageIndex = 1
        node.SelectedImageIndex = 2

        Dim structNodeInfo As NodeInfo

        ' Depth 0 lets every item with a level above zero nest under the root.
        With structNodeInfo
            .Depth = 0
            .Address = strHelpHost & "/" & strZipFile
            .Caption = String.Empty
        End With

        node.Tag = structNodeInfo

        LoadTree(node)

        node.ExpandAll()

        If Not String.IsNullOrEmpty(strWWWFile) Then
            strUrl = "http://" & strHelpHost & "/" & strWWWFile

            webBrowser1.Navigate(New Uri(strUrl))
        End If
    End Sub

    ''' <summary>
    ''' Fetches the response body as text decoded as UTF-8; the Using block disposes the WebClient
    ''' even when the download throws.
    ''' </summary>
    Public Shared Function DownloadString(ByVal address As String) As String

        Using client As New WebClient()

            client.Encoding = System.Text.Encoding.UTF8

            ' Download data.

            Dim reply As String = client.DownloadString(address)

            ' Return results.

            Return reply

        End Using

    End Function

    ''' <summary>
    ''' Climbs from aParentNode to the nearest node whose Depth is below nLevel and adds the item
    ''' there as its last child. With levels 1, 2, 2, 1, the first goes under the root, the second
    ''' under the first, the third beside the second and the fourth back under the root. Any
    ''' exception, such as climbing past the root, returns Nothing.
    ''' </summary>
    Private Function CreateTreeViewNode(ByVal nLevel As Integer, ByVal strCaption As String, ByVal strAddress As String, ByVal aParentNode As TreeNode) As TreeNode

        Dim nodeRet As TreeNode

        Dim node As TreeNode = aParentNode

        Try

            While True
                Dim info As NodeInfo = node.Tag

                If info.Depth < nLevel Then
                    Exit While
                End If

                node = node.Parent
            End While

            ' Tekstielemendi tekst
            Dim nextNode As TreeNode = node.Nodes.Add(strCaption)
            nextNode.ImageIndex = 1
            nextNode.SelectedImageIndex = 2

            ' Tekstielemendi info
            Dim structNodeInfo As NodeInfo

            structNodeInfo.Address = strAddress
            structNodeInfo.Depth = nLevel
            structNodeInfo.Caption = String.Empty

            nextNode.Tag = structNodeInfo

            nodeRet = nextNode

        Catch ex As Exception
            nodeRet = Nothing
        End Try

        Return nodeRet

    End Function


    ''' <summary>
    ''' Downloads the contents text once, then repeatedly cuts it forward past each parsed item; the
    ''' loop stops at the first item whose markers are not all found, and anything after that point
    ''' is ignored.
    ''' </summary>
    Private Sub LoadTree(ByVal aNode As TreeNode)

        Dim strData As String = DownloadString("http://" & strHelpHost & "/" & strZipFile)

        Dim bStatus As Boolean = True

        While bStatus

            bStatus = False

            Dim STR_TITEM_OPEN As String = "<TOCTHEME"

            Dim STR_LEVEL_OPEN As String = "TOCLEVEL="""

            Dim STR_ID_OPEN As String = """ TOCBOOK="""

            Dim STR_ID_CLOSE As String = """"

            Dim STR_HREF_CLOSE As String = """>"

            Dim STR_TITEM_CLOSE As String = "</TOCTHEME>"

            Dim nLevelStart As Integer
            Dim nLevel As Integer = -1
            Dim strCaption As String = String.Empty

            Dim strID As String = String.Empty

            nLevelStart = strData.IndexOf(STR_TITEM_OPEN)

            If nLevelStart >= 0 Then

                strData = strData.Substring(nLevelStart + STR_TITEM_OPEN.Length)

                Dim nLevelEnd As Integer = strData.IndexOf(STR_LEVEL_OPEN)

                If nLevelEnd >= 0 Then

                    ' The level is whatever text lies between <TOCTHEME and TOCLEVEL=", converted
                    ' to an integer.
                    nLevel = Convert.ToInt32(strData.Substring(0, nLevelEnd))

                    strData = strData.Substring(nLevelEnd + STR_LEVEL_OPEN.Length)

                    Dim nIDStart As Integer = strData.IndexOf(STR_ID_OPEN)

                    If nIDStart >= 0 Then

                        strData = strData.Substring(nIDStart + STR_ID_OPEN.Length)

                        ' The ID runs up to the quote that closes it.
                        Dim nIDEnd As Integer = strData.IndexOf(STR_ID_CLOSE)

                        If nIDEnd >= 0 Then

                            strID = strData.Substring(0, nIDEnd)

                            strData = strData.Substring(nIDEnd + STR_ID_CLOSE.Length)

                            Dim nTextStart As Integer = strData.IndexOf(STR_HREF_CLOSE)

                            If nTextStart >= 0 Then

                                strData = strData.Substring(nTextStart + STR_HREF_CLOSE.Length)

                                Dim nTextEnd As Integer = strData.IndexOf(STR_TITEM_CLOSE)

                                If nTextEnd >= 0 Then

                                    strCaption = strData.Substring(0, nTextEnd)
                                    strData = strData.Substring(nTextEnd + STR_TITEM_CLOSE.Length)

                                    bStatus = True

                                    ' Passing back the new node means the parent search for the
                                    ' next item starts from the most recently added entry.
                                    aNode = CreateTreeViewNode(nLevel, strCaption, strID, aNode)

                                End If

                            End If

                        End If

                    End If

                End If

            End If
        End While
    End Sub

    Private Sub tvHelpItems_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvHelpItems.NodeMouseClick

        If Not e.Node Is Nothing AndAlso Not e.Node.Tag Is Nothing Then
            Dim structNodeInfo As NodeInfo = CType(e.Node.Tag, NodeInfo)

            Dim strFilePath As String = "http://" & structNodeInfo.Address


            webBrowser1.Navigate(New Uri(strFilePath))
        End If

    End Sub

End Class
