''' <summary>
''' Supplies account and message images for a control's normal, mouse-over and pressed states.
''' </summary>
Friend Interface IResourceTable
    ReadOnly Property ImageAccount() As Image
    ReadOnly Property ImageMessage() As Image
    ReadOnly Property ImageAccountMouseEnter() As Image
    ReadOnly Property ImageMessageMouseEnter() As Image
    ReadOnly Property ImageAccountMouseDown() As Image
    ReadOnly Property ImageMessageMouseDown() As Image
End Interface
