' Writes a comma-separated net list of a logic graph document: a header row, a line with the
' document name, then one row for each GraphLink describing the link and both of its ends. Each
' row gives the link's ID and traverse count. For the from side and then the to side it gives the
' node's programmable logic level, ID and marker name, the port ID and a port type. It ends with
' the number of the box (logic layer) that holds the to-node.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Northwoods.Go

Namespace LogicCompiler

Public Class NetList

    Private _NextNodeNumber As Integer = 1
    Private _NextLinkNumber As Integer = 1

    Public Sub MakeList(ByVal graphDoc As LogicGraphDocument, ByVal writer As IO.StreamWriter)

        ' The header names thirteen columns, matching the thirteen values written for each link.
        ' The last value, the box number, ends the row with WriteLine.
        writer.WriteLine("Link # ,Link Traversals, From Prog Level, From Object #, From Object, From Port #, [BPI] From Port Type, From Prog Level, To Object #, To Object, To Port #, [BPI] To Port Type, Box #")

        Dim NodeCount As Integer = 0
        writer.WriteLine("GraphDoc/GoDocument " + graphDoc.Name)
        ' Only GraphLink objects produce a row, and the casts below throw if a link's nodes, ports
        ' or markers are not the expected types.
        For Each Obj As GoObject In graphDoc
            If TypeOf Obj Is GraphLink Then
                Dim TLnk As GraphLink = CType(Obj, GraphLink)
                writer.Write(TLnk.PartID.ToString & ", ")

                Dim lm As LinkMarker = CType(TLnk.UserObject, LinkMarker)
                writer.Write(lm.TraverseCount.ToString & ", ")

                Dim fmNode As BaslerGoNode = CType(TLnk.FromNode, BaslerGoNode)
                Dim fmNodeMark As NodeMarker = CType(fmNode.UserObject, NodeMarker)
                writer.Write(fmNodeMark.ProgrammableLogicLevel & ", ")
                writer.Write(fmNode.PartID.ToString & ", ")
                writer.Write(fmNodeMark.Name & ", ")

                Dim fmPort As GoPort = CType(TLnk.FromPort, GoPort)
                writer.Write(fmPort.PartID & ", ")

                ' Port type column: Entry, Exit or Fdbk (the port has feedback entries), prefixed
                ' by the port's BinaryPointIndex, otherwise plain Local. An entry port with index
                ' 4 writes "4 Entry, ".
                Dim fpm As BasePortMarker = CType(fmPort.UserObject, BasePortMarker)
                If fpm.EntryPort Then
                    writer.Write(fpm.BinaryPointIndex.ToString & " Entry, ")
                ElseIf fpm.ExitPort Then
                    writer.Write(fpm.BinaryPointIndex.ToString & " Exit, ")
                ElseIf fpm.Feedback.Count > 0 Then
                    writer.Write(fpm.BinaryPointIndex.ToString & " Fdbk, ")
                Else
                    writer.Write("Local, ")
                End If

                Dim toNode As BaslerGoNode = CType(TLnk.ToNode, BaslerGoNode)
                Dim toNodeMark As NodeMarker = CType(toNode.UserObject, NodeMarker)
                writer.Write(toNodeMark.ProgrammableLogicLevel & ", ")

                writer.Write(toNode.PartID.ToString & ", ")
                writer.Write(toNodeMark.Name & ", ")

                Dim toPort As GoPort = CType(TLnk.ToPort, GoPort)
                writer.Write(toPort.PartID & ", ")           'TO PORT

                Dim tpm As BasePortMarker = CType(toPort.UserObject, BasePortMarker)
                ' The to side checks Exit before Entry, the reverse of the from side, so a port
                ' flagged as both reads Exit here but Entry as a from-port.
                If tpm.ExitPort Then
                    writer.Write(tpm.BinaryPointIndex.ToString & " Exit, ")
                ElseIf tpm.EntryPort Then
                    writer.Write(tpm.BinaryPointIndex.ToString & " Entry, ")
                ElseIf tpm.Feedback.Count > 0 Then
                    writer.Write(tpm.BinaryPointIndex.ToString & " Fdbk, ")
                Else
                    writer.Write("Local, ")
                End If

                ' The box is found through the to-node's layer: the layer Identifier must be a
                ' String, and it is used as the key into LogicLayerMarkers, whose LayerNumber ends
                ' the row.
                Dim BoxName As String = DirectCast(CType(TLnk.ToNode, IGoGraphPart).GoObject.Layer.Identifier, String)
                Dim BoxNum As Integer = graphDoc.LogicLayerMarkers.Item(BoxName).LayerNumber
                writer.WriteLine(BoxNum.ToString)
            End If
        Next
    End Sub
End Class
End Namespace
