Imports System.Xml.Linq
Imports Xunit
Imports WoodLot_app

Public Class RESULTSTests
    Private Const Opening As String = "1200000 470000 1200300 470000 1200300 470200 1200000 470200 1200000 470000"
    Private Const West As String = "1200000 470000 1200150 470000 1200150 470200 1200000 470200 1200000 470000"
    Private Const East As String = "1200150 470000 1200300 470000 1200300 470200 1200150 470200 1200150 470000"

    ''' <summary>
    ''' Opens RESULTS from the main menu's "RESULTS Spatial Submission" button, runs steps in it,
    ''' then closes it.
    ''' </summary>
    Private Shared Sub InResults(ByVal steps As Action(Of RESULTS))
        Answer(Sub() Click(Forms.MainMenu.btnRsltOpn), InWindow(Of RESULTS)(Sub(f)
                                                                               steps(f)
                                                                               f.Close()
                                                                           End Sub))
    End Sub

    ''' <summary>
    ''' A load button: ResultMapEdit opens, "Add Shape File" reads the polygons, "Return To
    ''' Attributes" brings them back.
    ''' </summary>
    Private Shared Sub LoadSpatial(ByVal button As Button, ByVal ParamArray polygons() As String)
        Dim file = MakeShapeFile("polygon", polygons, polygons.Select(Function(p, i) i & " 1").ToArray)
        Answer(Sub() Click(button), InWindow(Of ResultMapEdit)(Sub(m)
                                                                  Answer(Sub() Click(m.btnLoadShape), FileName(file & ".shp"))
                                                                  Click(m.btnReturn)
                                                              End Sub))
    End Sub

    Private Shared Function Names(ByVal nodes As TreeNodeCollection) As String
        Return String.Join(",", nodes.Cast(Of TreeNode).Select(Function(n) n.Text & If(n.Nodes.Count > 0, "(" & Names(n.Nodes) & ")", "")))
    End Function

    ''' <summary>
    ''' The user clicks a tree node: focus leaves the tab being edited, then the node is selected.
    ''' </summary>
    Private Shared Sub SelectNode(ByVal f As RESULTS, ByVal node As TreeNode)
        f.Tree.Focus()
        Application.DoEvents()
        f.Tree.SelectedNode = node
        Application.DoEvents()
    End Sub

    Private Shared Sub Edit(ByVal box As Control, ByVal value As String)
        box.Focus()
        Application.DoEvents()
        box.Text = value
    End Sub

    <Fact>
    Public Sub Load_buttons_fill_the_tree_in_any_order()
        InResults(Sub(f)
                      LoadSpatial(f.btnLoadSU, West, East)
                      LoadSpatial(f.btnLoadFC, West, East)
                      LoadSpatial(f.btnLoadOpen, Opening)
                      Assert.Equal("Submission(Opening,SUs(SU 0,SU 1),Forest Cover Polygons(FC Polygon 1,FC Polygon 2))", Names(f.Tree.Nodes))
                      Assert.Equal({1, 2, 2}, {f.Openpoly.Count, f.SUpoly.Count, f.FCpoly.Count})
                  End Sub)
    End Sub

    <Fact>
    Public Sub Attributes_typed_in_a_tab_are_kept_when_moving_to_another_node()
        InResults(Sub(f)
                      LoadSpatial(f.btnLoadOpen, Opening)
                      LoadSpatial(f.btnLoadSU, West, East)
                      Dim root = f.Tree.Nodes(0)
                      SelectNode(f, root.Nodes(0))
                      Assert.Equal(1, f.TabControl1.SelectedIndex)
                      Edit(f.txtGrossArea, "6")
                      SelectNode(f, root.Nodes(1).Nodes(0))
                      Assert.Equal(2, f.TabControl1.SelectedIndex)
                      Edit(f.txtStandardUnitID, "SU-A")
                      Edit(f.txtNetArea, "2.5")
                      SelectNode(f, root.Nodes(1).Nodes(1))
                      Assert.Equal("SU-A", root.Nodes(1).Nodes(0).Text)
                      Assert.Equal("", f.txtNetArea.Text.Trim)
                      SelectNode(f, root.Nodes(0))
                      Assert.Equal("6", f.txtGrossArea.Text)
                      SelectNode(f, root.Nodes(1).Nodes(0))
                      Assert.Equal("2.5", f.txtNetArea.Text)
                  End Sub)
    End Sub
End Class
