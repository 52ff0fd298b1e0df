' Holds two user options, a wait time in seconds and a file-name display flag, and writes them to
' or reads them from an XML document under an AppOptions element that carries a format version.
' Serialize appends that element beneath the document's existing root. DeSerialize reads the first
' such element found anywhere in the document, and any value missing from the XML keeps its
' constructor default.
Imports System.Xml

Imports Basler.TracerX

Namespace DeviceLoader
Class AppOptions
    ''' <summary>
    ''' Serialize writes this version, and DeSerialize ignores any block whose version is higher.
    ''' </summary>
    Private Const CURRENT_VERSION As Integer = 1

    Private Const ROOT_NODE As String = "AppOptions"

    Private Const VERSION_ATTR As String = "version"

    Private ReadOnly log As Logger

    Public Sub New()
        log = Logger.GetLogger("FirmwareUploader.AppOptions")

        WaitTime = 120
        ShowFileNameOnly = True
    End Sub

    Public Property WaitTime As Integer

    Public Property ShowFileNameOnly As Boolean

    Friend Sub DeSerialize(doc As XmlDocument)
        If doc Is Nothing Then
            Return
        End If

        ' Conversion errors are logged, not thrown, so a property read before the failing one
        ' keeps its new value and later ones keep their previous values.
        Try
            Dim root As XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), XmlElement)
            If root Is Nothing OrElse Not root.HasChildNodes Then
                Return
            End If

            Dim version As Integer = Convert.ToInt32(root.GetAttribute(VERSION_ATTR))
            If version > CURRENT_VERSION Then
                Return
            End If

            ' <WaitForComplete seconds="120" />
            Dim waitForCompleteEl As XmlElement = root("WaitForComplete")
            If waitForCompleteEl IsNot Nothing Then
                WaitTime = CInt(waitForCompleteEl.GetAttribute("seconds"))
            End If

            ' <ShowFileNameOnly value="True" />
            Dim showFileNameEl As XmlElement = root("ShowFileNameOnly")
            If showFileNameEl IsNot Nothing Then
                ShowFileNameOnly = CBool(showFileNameEl.GetAttribute("value"))
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Friend Sub Serialize(doc As XmlDocument)
        ' Needs an existing root element to attach to. Each call appends another AppOptions block,
        ' so calling it twice on one document leaves two blocks, and DeSerialize reads only the
        ' first.
        If doc Is Nothing OrElse doc.DocumentElement Is Nothing Then
            Return
        End If

        Dim root As XmlElement = doc.CreateElement(ROOT_NODE)

        root.SetAttribute(VERSION_ATTR, CURRENT_VERSION)

        doc.DocumentElement.AppendChild(root)

        ' <WaitForComplete seconds="120" />
        Dim el As XmlElement = doc.CreateElement("WaitForComplete")
        el.SetAttribute("seconds", WaitTime)
        root.AppendChild(el)

        ' <ShowFileNameOnly value="True" />
        el = doc.CreateElement("ShowFileNameOnly")
        el.SetAttribute("value", ShowFileNameOnly)
        root.AppendChild(el)
    End Sub
End Class
End Namespace
