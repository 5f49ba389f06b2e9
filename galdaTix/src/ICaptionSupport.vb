''' <summary>
''' Lets an object supply its own display text, which UniversalCollectionTypeConverter checks first
''' when it captions list items.
''' </summary>
Public Interface ICaptionSupport
    ReadOnly Property Caption As String
End Interface
