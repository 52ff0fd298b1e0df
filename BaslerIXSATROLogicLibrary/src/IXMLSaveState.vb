' Lets an object write its own state to an XmlWriter, optionally in test mode.
Imports System.Xml

Public Interface IXMLSaveState

    Sub SaveObjectState(ByVal xmlWriter As XmlWriter, Optional ByVal testMode As Boolean = False)

End Interface
