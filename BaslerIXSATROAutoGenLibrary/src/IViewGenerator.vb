Imports System.Windows.Forms

''' <summary>
''' Builds a view's controls from its AutoGen definition (Init) and refreshes the layout of its
''' column containers (Refresh).
''' </summary>
Public Interface IViewGenerator
    Sub Init(ByVal autoGenViews As AutoGenViewCollection, ByVal view As Control, ByVal vtype As ViewGeneratorFactory.ViewGeneratedType, ByVal viewText As String)
    Sub Refresh()
End Interface
