' Stand-in for the CAD host's writers: the flat-pattern writer (DataIO) and the STEP and PDF
' translators. The real formats are the host's work; these write a small text file that names the
' stand-in, the document and the options they were given.
Namespace Inventor

    Public Enum IOMechanismEnum
        kFileBrowseIOMechanism
    End Enum

    Public Class DataIO
        Private ReadOnly Definition As SheetMetalComponentDefinition
        Private ReadOnly Part As Document

        Friend Sub New(ByVal Owner As SheetMetalComponentDefinition, ByVal Doc As Document)
            Definition = Owner
            Part = Doc
        End Sub

        Public Sub WriteDataToFile(ByVal Format As String, ByVal FileName As String)
            If Not Definition.HasFlatPattern Then Throw New InvalidOperationException("The part has no flat pattern: " & Part.FullFileName)
            ' The format string, with any options it carries, is copied into the file as given and
            ' never parsed.
            File.WriteAllLines(FileName, {"Flat pattern written by the CAD host stand-in", "Part: " & Part.FullFileName, "Format: " & Format,
                                          "Size: " & Definition.FlatPattern.Length & " x " & Definition.FlatPattern.Width & " cm"})
        End Sub
    End Class

    Public Class ApplicationAddIns
        Private ReadOnly Translators As New Dictionary(Of String, TranslatorAddIn) From {
            {"{90AF7F40-0C01-11D5-8E83-0010B541CD80}", New TranslatorAddIn With {.DisplayName = "STEP"}},
            {"{0AC6FD96-2F4D-42CE-8BE0-8AEA580399E4}", New TranslatorAddIn With {.DisplayName = "PDF"}}}

        Public Function ItemById(ByVal ClientId As String) As TranslatorAddIn
            ' Only the two client ids listed above are known; any other throws here.
            If Not Translators.ContainsKey(ClientId) Then Throw New ArgumentException("No add-in " & ClientId)
            Return Translators(ClientId)
        End Function
    End Class

    Public Class TranslatorAddIn
        Public Property DisplayName As String

        Public Function HasSaveCopyAsOptions(ByVal SourceObject As Object, ByVal Context As TranslationContext, ByVal Options As NameValueMap) As Boolean
            ' Options is left as given in this stub, while the host's translators fill it with
            ' their default options.
            Return True
        End Function

        Public Sub SaveCopyAs(ByVal SourceObject As Object, ByVal Context As TranslationContext, ByVal Options As NameValueMap, ByVal TargetData As DataMedium)
            File.WriteAllLines(TargetData.FileName, {DisplayName & " written by the CAD host stand-in", "Document: " & CType(SourceObject, Document).FullFileName,
                                                     "Options: " & String.Join(";", Options.Values.Select(Function(o) o.Key & "=" & CStr(o.Value)))})
        End Sub
    End Class

    Public Class TransientObjects
        Public Function CreateTranslationContext() As TranslationContext
            Return New TranslationContext
        End Function

        Public Function CreateNameValueMap() As NameValueMap
            Return New NameValueMap
        End Function

        Public Function CreateDataMedium() As DataMedium
            Return New DataMedium
        End Function

        Public Function CreateObjectCollection() As ObjectCollection
            Return New ObjectCollection
        End Function
    End Class

    Public Class TranslationContext
        Public Property Type As IOMechanismEnum
    End Class

    Public Class NameValueMap
        Friend ReadOnly Values As New Dictionary(Of String, Object)

        Public Property Value(ByVal Name As String) As Object
            Get
                Return Values(Name)
            End Get
            Set(ByVal v As Object)
                Values(Name) = v
            End Set
        End Property
    End Class

    Public Class DataMedium
        Public Property FileName As String
    End Class

    Public Class ObjectCollection
        Inherits List(Of Object)
    End Class

End Namespace
