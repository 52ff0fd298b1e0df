Imports System
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports System.Windows.Forms.Design
Imports System.Security.Permissions

Namespace SmartTagDesigners
    ''' <summary>
    ''' Class that provides an actionlist for a given actionlist type.
    ''' Generates an instance of the given DesignerActionList_Class object in 
    ''' a lazy fashion on the first call to the GetActionList function.
    ''' </summary>
    ''' <typeparam name="DesignerActionList_Class">
    ''' Type of a user defined designeractionlist. Must derive from system.componentmodel.designer.actionlist object.
    ''' Must support a single constructor whose argument is the component being designed.
    ''' </typeparam>
    Public Class DesignerActionListCreator(Of DesignerActionList_Class As DesignerActionList)

        ''' <summary>
        ''' Nothing until the first call, then cached for good. Each designer owns one creator, so
        ''' each designed component gets its own list.
        ''' </summary>
        Private m_ActionLists As DesignerActionListCollection

        ''' <summary>
        ''' The component is used only on the first call. Later calls return the cached collection
        ''' whatever component is passed.
        ''' </summary>
        Public Function GetActionListCollection(ByVal component As ComponentModel.IComponent) As DesignerActionListCollection
            'lazy initialize the action list
            If m_ActionLists Is Nothing Then

                ' The collection is assigned before the list is built and every error is
                ' swallowed. If construction fails, an empty collection is cached and returned
                ' from then on, with no second attempt.
                Try
                    ' Activator picks a public constructor matching the component's runtime type.
                    ' If none fits it throws, and the catch below absorbs it.
                    m_ActionLists = New DesignerActionListCollection()
                    'Create the designeractionlist and provide the constructor with the component being designed.
                    Dim objListType As Object = Activator.CreateInstance(GetType(DesignerActionList_Class), component)
                    'Add the designer action list to the collection
                    m_ActionLists.Add(CType(objListType, DesignerActionList_Class))
                Catch
                End Try

            End If

            'Return the action list collection for this designer.
            Return m_ActionLists

        End Function


    End Class


    'Create a simple custom control designer
    <PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
    Public Class SmartTagComponentDesigner(Of DesignerActionList_Class As DesignerActionList)
        Inherits ComponentDesigner
        'Strongly typed object that can create and maintain one instance of the DesignerActionList_Class object
        Private m_ActionListCreator As New DesignerActionListCreator(Of DesignerActionList_Class)()


        'Override the ActionLists property to provide the control smart tags
        Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
            Get
                'Return the action lists for this designer. 
                Return m_ActionListCreator.GetActionListCollection(Me.Component)
            End Get
        End Property

    End Class

    'Create a simple custom control designer
    <PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
    Public Class SmartTagControlDesigner(Of DesignerActionList_Class As DesignerActionList)
        Inherits ControlDesigner
        'Strongly typed object that can create and maintain one instance of the DesignerActionList_Class object
        Private m_ActionListCreator As New DesignerActionListCreator(Of DesignerActionList_Class)()


        'Override the ActionLists property to provide the control smart tags
        Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
            Get
                'Return the action lists for this designer. 
                Return m_ActionListCreator.GetActionListCollection(Me.Component)
            End Get
        End Property
    End Class

    'Create a simple custom control designer
    <PermissionSet(SecurityAction.Demand, Name:="FullTrust")> _
    Public Class SmartTagScrollableControlDesigner(Of DesignerActionList_Class As DesignerActionList)
        Inherits ScrollableControlDesigner

        'Strongly typed object that can create and maintain one instance of the DesignerActionList_Class object
        Private m_ActionListCreator As New DesignerActionListCreator(Of DesignerActionList_Class)()


        'Override the ActionLists property to provide the control smart tags
        Public Overrides ReadOnly Property ActionLists() As DesignerActionListCollection
            Get
                'Return the action lists for this designer. 
                Return m_ActionListCreator.GetActionListCollection(Me.Component)
            End Get
        End Property
    End Class

End Namespace
