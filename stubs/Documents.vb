' Stand-in for the CAD host's documents. The host's files are binary; this stand-in reads its own
' plain-text description of a document instead, one Name=Value a line (blank lines and lines
' starting with # are skipped):
'   Type=SheetMetal | Part | Assembly | Weldment   (a .ipt defaults to Part, a .iam to Assembly)
'   Revision Number=, Part Number=, Description=, Material=   the iProperties
'   Units=mm | cm | m | in | ft   the document's length units (mm when not given)
'   Thickness=0.2            sheet metal: the thickness in cm
'   FlatSize=12.5 x 8        sheet metal: length x width of the flat pattern in cm
'   HasFlatPattern=False     sheet metal: not unfolded yet (True when not given)
'   Custom.<name>=<value>    a custom property; True and False are read as Booleans
'   Occurrence=<file>        assembly: one occurrence of a file, relative to this one
' The kind follows the extension: .ipt part, .iam assembly, .idw and .dwg drawing (not read).
Namespace Inventor

    Public Enum UnitsTypeEnum
        kMillimeterLengthUnits
        kInchLengthUnits
        kCentimeterLengthUnits
        kMeterLengthUnits
        kFootLengthUnits
    End Enum

    ''' <summary>The documents the host has read, and the ones open in a window, the last one active.</summary>
    Public Class Documents
        Private ReadOnly Loaded As New Dictionary(Of String, Document)
        Private ReadOnly Shown As New List(Of Document)

        Public Function Open(ByVal FullDocumentName As String, Optional ByVal OpenVisible As Boolean = True) As Document
            Dim doc = Load(FullDocumentName)
            doc.Activate()
            Return doc
        End Function

        Friend ReadOnly Property Active As Document
            Get
                Return Shown.LastOrDefault()
            End Get
        End Property

        Friend Sub Show(ByVal Doc As Document, ByVal Visible As Boolean)
            Shown.Remove(Doc)
            If Visible Then Shown.Add(Doc)
        End Sub

        Friend Function Load(ByVal FileName As String) As Document
            Dim full = Path.GetFullPath(FileName.Replace("\"c, "/"c))
            If Not Loaded.ContainsKey(full) Then
                Dim doc As Document
                Select Case Path.GetExtension(full).ToLowerInvariant()
                    Case ".ipt"
                        doc = New PartDocument
                    Case ".iam"
                        doc = New AssemblyDocument
                    Case ".idw", ".dwg"
                        doc = New DrawingDocument
                    Case Else
                        Throw New IOException("Not a document of the host: " & full)
                End Select
                doc.Read(Me, full)
                Loaded(full) = doc
            End If
            Return Loaded(full)
        End Function
    End Class

    Public Interface _Document
    End Interface

    Public Class Document
        Implements _Document
        Friend Docs As Documents
        Friend ReadOnly Values As New Dictionary(Of String, String)
        Friend ReadOnly Occurrences As New List(Of String)

        Public ReadOnly Property FullFileName As String
        Public ReadOnly Property PropertySets As New PropertySets
        Public ReadOnly Property UnitsOfMeasure As New UnitsOfMeasure

        Friend Sub Read(ByVal Opened As Documents, ByVal FileName As String)
            Docs = Opened
            _FullFileName = FileName
            If TypeOf Me Is DrawingDocument Then Return
            For Each line In File.ReadAllLines(FileName)
                Dim at = line.IndexOf("="c)
                If at < 1 OrElse line.StartsWith("#") Then Continue For
                Dim name = line.Substring(0, at).Trim(), value = line.Substring(at + 1).Trim()
                If name = "Occurrence" Then
                    Occurrences.Add(Path.Combine(Path.GetDirectoryName(FileName), value))
                ElseIf name.StartsWith("Custom.") Then
                    PropertySets.Custom.Put(name.Substring(7), value)
                Else
                    Values(name) = value
                End If
            Next
            PropertySets.Summary.Put("Revision Number", Text("Revision Number"))
            For Each name In {"Part Number", "Description", "Material"}
                PropertySets.Design.Put(name, Text(name))
            Next
            UnitsOfMeasure.LengthUnits = UnitsOfMeasure.Named(Text("Units", "mm"))
        End Sub

        Friend Function Text(ByVal Name As String, Optional ByVal Otherwise As String = "") As String
            Return If(Values.ContainsKey(Name), Values(Name), Otherwise)
        End Function

        Public ReadOnly Property FullDocumentName As String
            Get
                Return FullFileName
            End Get
        End Property

        Public ReadOnly Property SubType As String
            Get
                Select Case Text("Type", If(TypeOf Me Is AssemblyDocument, "Assembly", If(TypeOf Me Is PartDocument, "Part", "")))
                    Case "Part" : Return "{4D29B490-49B2-11D0-93C3-7E0706000000}"
                    Case "SheetMetal" : Return "{9C464203-9BAE-11D3-8BAD-0060B0CE6BB4}"
                    Case "Assembly" : Return "{E60F81E1-49B3-11D0-93C3-7E0706000000}"
                    Case "Weldment" : Return "{28EC8354-9024-440F-A8A2-0E0E55D635B0}"
                End Select
                Return ""
            End Get
        End Property

        Public ReadOnly Property DocumentSubType As DocumentSubType
            Get
                Return New DocumentSubType With {.DocumentSubTypeID = SubType}
            End Get
        End Property

        Public ReadOnly Property DocumentType As DocumentTypeEnum
            Get
                If TypeOf Me Is PartDocument Then Return DocumentTypeEnum.kPartDocumentObject
                If TypeOf Me Is AssemblyDocument Then Return DocumentTypeEnum.kAssemblyDocumentObject
                Return DocumentTypeEnum.kDrawingDocumentObject
            End Get
        End Property

        ''' <summary>Brings the document's window to the front.</summary>
        Public Sub Activate()
            Docs.Show(Me, True)
        End Sub

        ''' <summary>Closes the document's window; the window before it is active again. Nothing is saved.</summary>
        Public Sub Close(Optional ByVal SkipSave As Boolean = False)
            Docs.Show(Me, False)
        End Sub
    End Class

    Public Class DocumentSubType
        Public Property DocumentSubTypeID As String
    End Class

    Public Class DrawingDocument
        Inherits Document
    End Class

    Public Class PartDocument
        Inherits Document
        Private Definition As PartComponentDefinition

        Public ReadOnly Property ComponentDefinition As PartComponentDefinition
            Get
                If Definition Is Nothing Then
                    Definition = If(Text("Type") = "SheetMetal", New SheetMetalComponentDefinition(Me), New PartComponentDefinition)
                End If
                Return Definition
            End Get
        End Property
    End Class

    Public Class AssemblyDocument
        Inherits Document

        Public ReadOnly Property ComponentDefinition As New AssemblyComponentDefinition(Me)
        Public ReadOnly Property BrowserPanes As New BrowserPanes

        ''' <summary>Every document below this one, each once, nested ones included.</summary>
        Public ReadOnly Property AllReferencedDocuments As DocumentsEnumerator
            Get
                Dim all As New DocumentsEnumerator
                Collect(Me, all)
                Return all
            End Get
        End Property

        Private Shared Sub Collect(ByVal Assembly As Document, ByVal All As DocumentsEnumerator)
            For Each file In Assembly.Occurrences
                Dim doc = Assembly.Docs.Load(file)
                If Not All.Contains(doc) Then
                    All.Add(doc)
                    Collect(doc, All)
                End If
            Next
        End Sub
    End Class

    Public Class DocumentsEnumerator
        Inherits List(Of Document)
    End Class

    Public Class AssemblyComponentDefinition
        Public ReadOnly Property Occurrences As ComponentOccurrences

        Friend Sub New(ByVal Assembly As AssemblyDocument)
            Occurrences = New ComponentOccurrences(Assembly)
        End Sub
    End Class

    Public Class ComponentOccurrences
        Private ReadOnly Assembly As AssemblyDocument

        Friend Sub New(ByVal Owner As AssemblyDocument)
            Assembly = Owner
        End Sub

        ''' <summary>The occurrences of a document at any depth: one per path from this assembly down to it.</summary>
        Public Function AllReferencedOccurrences(ByVal Referenced As Object) As ComponentOccurrencesEnumerator
            Return New ComponentOccurrencesEnumerator With {.Count = CountIn(Assembly, CType(Referenced, Document))}
        End Function

        Private Shared Function CountIn(ByVal Parent As Document, ByVal Referenced As Document) As Integer
            Dim n = 0
            For Each file In Parent.Occurrences
                Dim doc = Parent.Docs.Load(file)
                n += If(doc Is Referenced, 1, CountIn(doc, Referenced))
            Next
            Return n
        End Function
    End Class

    Public Class ComponentOccurrencesEnumerator
        Public Property Count As Integer
    End Class

    Public Class UnitsOfMeasure
        ' Each length unit by its name in a document file, and its size in centimetres.
        Private Shared ReadOnly Lengths As New Dictionary(Of String, KeyValuePair(Of UnitsTypeEnum, Double)) From {
            {"mm", New KeyValuePair(Of UnitsTypeEnum, Double)(UnitsTypeEnum.kMillimeterLengthUnits, 0.1)},
            {"cm", New KeyValuePair(Of UnitsTypeEnum, Double)(UnitsTypeEnum.kCentimeterLengthUnits, 1)},
            {"m", New KeyValuePair(Of UnitsTypeEnum, Double)(UnitsTypeEnum.kMeterLengthUnits, 100)},
            {"in", New KeyValuePair(Of UnitsTypeEnum, Double)(UnitsTypeEnum.kInchLengthUnits, 2.54)},
            {"ft", New KeyValuePair(Of UnitsTypeEnum, Double)(UnitsTypeEnum.kFootLengthUnits, 30.48)}}

        Public Property LengthUnits As UnitsTypeEnum = UnitsTypeEnum.kMillimeterLengthUnits

        Friend Shared Function Named(ByVal Name As String) As UnitsTypeEnum
            Return Lengths(Name).Key
        End Function

        ''' <summary>Value in FromUnits expressed in ToUnits, both length units.</summary>
        Public Function ConvertUnits(ByVal Value As Double, ByVal FromUnits As UnitsTypeEnum, ByVal ToUnits As UnitsTypeEnum) As Double
            Return Value * Lengths.Values.Single(Function(u) u.Key = FromUnits).Value / Lengths.Values.Single(Function(u) u.Key = ToUnits).Value
        End Function
    End Class

    Public Class PropertySets
        Friend ReadOnly Summary As New PropertySet, Design As New PropertySet, Custom As New PropertySet

        Public ReadOnly Property Item(ByVal Name As String) As PropertySet
            Get
                Select Case Name
                    Case "{F29F85E0-4FF9-1068-AB91-08002B27B3D9}" : Return Summary
                    Case "{32853F0F-3444-11D1-9E93-0060B03C1CA6}" : Return Design
                    Case "{D5CDD505-2E9C-101B-9397-08002B2CF9AE}" : Return Custom
                End Select
                Throw New ArgumentException("No property set " & Name)
            End Get
        End Property
    End Class

    Public Class PropertySet
        Private ReadOnly Properties As New Dictionary(Of String, [Property])

        Public ReadOnly Property Item(ByVal Name As String) As [Property]
            Get
                If Not Properties.ContainsKey(Name) Then Throw New ArgumentException("No property " & Name)
                Return Properties(Name)
            End Get
        End Property

        Public Function Add(ByVal PropValue As Object, ByVal Name As String) As [Property]
            If Properties.ContainsKey(Name) Then Throw New ArgumentException("The property " & Name & " exists")
            Properties(Name) = New [Property] With {.Value = PropValue}
            Return Properties(Name)
        End Function

        Friend Sub Put(ByVal Name As String, ByVal Text As String)
            Dim flag As Boolean
            Add(If(Boolean.TryParse(Text, flag), CObj(flag), Text), Name)
        End Sub
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class PartComponentDefinition
    End Class

    Public Class SheetMetalStyle
    End Class

    ''' <summary>A sheet-metal part: its thickness, material and flat pattern, read from the document.</summary>
    Public Class SheetMetalComponentDefinition
        Inherits PartComponentDefinition
        Private ReadOnly Part As PartDocument

        Public ReadOnly Property Thickness As New Parameter
        Public ReadOnly Property Material As New Material
        Public Property FlatPattern As FlatPattern
        Public ReadOnly Property DataIO As DataIO

        Friend Sub New(ByVal Owner As PartDocument)
            Part = Owner
            DataIO = New DataIO(Me, Owner)
            Thickness.Value = Val(Owner.Text("Thickness", "0"))
            Thickness.Units = Owner.Text("Units", "mm")
            Material.Name = Owner.Text("Material")
            If Owner.Text("HasFlatPattern", "True") = "True" Then Unfolded()
        End Sub

        Public ReadOnly Property HasFlatPattern As Boolean
            Get
                Return FlatPattern IsNot Nothing
            End Get
        End Property

        ''' <summary>Creates the flat pattern, which the host shows in the part's own window.</summary>
        Public Sub Unfold()
            Unfolded()
            Part.Docs.Open(Part.FullFileName)
        End Sub

        Private Sub Unfolded()
            Dim size = Part.Text("FlatSize", "0 x 0").Split("x"c)
            FlatPattern = New FlatPattern With {.Length = Val(size(0)), .Width = Val(size(1))}
        End Sub
    End Class

    Public Class Parameter
        Public Property Value As Double
        Public Property Units As String
    End Class

    Public Class Material
        Public Property Name As String
    End Class

    Public Class FlatPattern
        Public Property Length As Double
        Public Property Width As Double
    End Class

    Public Class BrowserPanes
        Public ReadOnly Property ActivePane As New BrowserPane
    End Class

    Public Class BrowserPane
        Public ReadOnly Property TopNode As New BrowserNode

        Public Function AddBrowserFolder(ByVal Name As String, Optional ByVal Contents As ObjectCollection = Nothing) As BrowserFolder
            Dim folder As New BrowserFolder With {.Name = Name}
            TopNode.BrowserFolders.Add(folder)
            Return folder
        End Function
    End Class

    Public Class BrowserNode
        Public ReadOnly Property BrowserFolders As New List(Of BrowserFolder)
    End Class

    Public Class BrowserFolder
        Public Property Name As String
    End Class

End Namespace
