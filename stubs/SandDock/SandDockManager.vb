' Stand-in for the SandDock docking library (TD.SandDock, not available here): the manager. It knows
' the containers that name it as their Manager, and saves and restores which of their panes are open
' and where (container, group, tab order, pane in front) as XML.
Imports System.Text
Imports System.Windows.Forms
Imports TD.SandDock.Rendering

Namespace TD.SandDock

    Public Class SandDockManager
        Inherits System.ComponentModel.Component

        Private ReadOnly mContainers As New List(Of DockContainer)

        Public Property OwnerForm As Form

        Public Property Renderer As RendererBase

        Public Property DockingManager As DockingManager

        Friend Sub Register(ByVal container As DockContainer)
            If Not mContainers.Contains(container) Then mContainers.Add(container)
        End Sub

        ' One element per pane, in tab order within each group.
        Public Function GetLayout() As String
            Dim vXml As New StringBuilder("<layout>" & vbCrLf)
            For Each vContainer As DockContainer In mContainers
                Dim vGroups As List(Of ControlLayoutSystem) = vContainer.Groups()
                For i As Integer = 0 To vGroups.Count - 1
                    For Each vPane As DockControl In vGroups(i).Panes
                        vXml.AppendFormat("  <pane guid=""{0}"" container=""{1}"" group=""{2}"" open=""{3}"" selected=""{4}"" />" & vbCrLf,
                            vPane.Guid, vContainer.Guid, i, vPane.IsOpen, vPane Is vGroups(i).SelectedControl)
                    Next
                Next
            Next
            Return vXml.Append("</layout>").ToString()
        End Function

        ' Moves each listed pane to the end of its recorded group (so the groups get the recorded tab
        ' order), opens or closes it, and brings the recorded panes to the front.
        Public Sub SetLayout(ByVal layout As String)
            For Each vElement As XElement In XElement.Parse(layout).Elements("pane")
                Dim vPane As DockControl = FindPane(New System.Guid(vElement.@guid))
                Dim vGroup As ControlLayoutSystem = FindGroup(New System.Guid(vElement.@container), CInt(vElement.@group))
                If vPane Is Nothing OrElse vGroup Is Nothing Then Continue For
                vPane.Home.Panes.Remove(vPane)
                vGroup.Panes.Add(vPane)
                vPane.Home = vGroup
                vPane.IsOpen = CBool(vElement.@open)
                If CBool(vElement.@selected) Then vGroup.SelectedControl = vPane
            Next
            For Each vContainer As DockContainer In mContainers
                vContainer.Rebuild()
            Next
        End Sub

        Private Function FindPane(ByVal guid As System.Guid) As DockControl
            For Each vContainer As DockContainer In mContainers
                For Each vGroup As ControlLayoutSystem In vContainer.Groups()
                    For Each vPane As DockControl In vGroup.Panes
                        If vPane.Guid = guid Then Return vPane
                    Next
                Next
            Next
            Return Nothing
        End Function

        Private Function FindGroup(ByVal guid As System.Guid, ByVal index As Integer) As ControlLayoutSystem
            For Each vContainer As DockContainer In mContainers
                If vContainer.Guid = guid AndAlso index < vContainer.Groups().Count Then Return vContainer.Groups()(index)
            Next
            Return Nothing
        End Function

    End Class

End Namespace
