''' <summary>
''' High-resolution set: every member returns the _2x variant of the image NormalResourceTable
''' returns for the same member, so both classes must keep IResourceTable's six members in step.
''' </summary>
Class LargeResourceTable
    Implements IResourceTable

    ''' <summary>
    ''' Getters hold no state or cache of their own; each read goes straight to My.Resources, so
    ''' callers get whatever object that generated accessor yields at that moment.
    ''' </summary>
    Public ReadOnly Property ImageAccount As Image Implements IResourceTable.ImageAccount
        Get
            ' Only the resting account image carries normal in its name; the hover and down
            ' variants drop it.
            Return My.Resources.account_normal_2x
        End Get
    End Property

    Public ReadOnly Property ImageMessage As Image Implements IResourceTable.ImageMessage
        Get
            ' As in the standard set, the resting message image has no normal part, so its name is
            ' message_2x rather than message_normal_2x.
            Return My.Resources.message_2x
        End Get
    End Property

    ''' <summary>
    ''' The MouseEnter members map to the hover-named resources, pairing with ImageAccount and
    ''' ImageMessage as the resting state.
    ''' </summary>
    Public ReadOnly Property ImageAccountMouseEnter As Image Implements IResourceTable.ImageAccountMouseEnter
        Get
            Return My.Resources.account_hover_2x
        End Get
    End Property

    Public ReadOnly Property ImageMessageMouseEnter As Image Implements IResourceTable.ImageMessageMouseEnter
        Get
            Return My.Resources.message_hover_2x
        End Get
    End Property

    ''' <summary>
    ''' The MouseDown members map to the down-named resources, the third state after resting and
    ''' hover.
    ''' </summary>
    Public ReadOnly Property ImageAccountMouseDown As Image Implements IResourceTable.ImageAccountMouseDown
        Get
            Return My.Resources.account_down_2x
        End Get
    End Property

    Public ReadOnly Property ImageMessageMouseDown As Image Implements IResourceTable.ImageMessageMouseDown
        Get
            Return My.Resources.message_down_2x
        End Get
    End Property
End Class

''' <summary>
''' Standard-resolution set. Names match LargeResourceTable without the _2x suffix. The normal
''' message image is named just message, unlike account_normal.
''' </summary>
Class NormalResourceTable
    Implements IResourceTable

    ''' <summary>
    ''' Swapping this class for LargeResourceTable changes only which resource each member reads,
    ''' since both expose identical signatures through IResourceTable.
    ''' </summary>
    Public ReadOnly Property ImageAccount As Image Implements IResourceTable.ImageAccount
        Get
            Return My.Resources.account_normal
        End Get
    End Property

    Public ReadOnly Property ImageMessage As Image Implements IResourceTable.ImageMessage
        Get
            Return My.Resources.message
        End Get
    End Property

    Public ReadOnly Property ImageAccountMouseEnter As Image Implements IResourceTable.ImageAccountMouseEnter
        Get
            Return My.Resources.account_hover
        End Get
    End Property

    Public ReadOnly Property ImageMessageMouseEnter As Image Implements IResourceTable.ImageMessageMouseEnter
        Get
            Return My.Resources.message_hover
        End Get
    End Property

    Public ReadOnly Property ImageAccountMouseDown As Image Implements IResourceTable.ImageAccountMouseDown
        Get
            Return My.Resources.account_down
        End Get
    End Property

    ''' <summary>
    ''' Last of the six members; a member added to IResourceTable needs a getter here and in
    ''' LargeResourceTable, or the class lacking it will not compile.
    ''' </summary>
    Public ReadOnly Property ImageMessageMouseDown As Image Implements IResourceTable.ImageMessageMouseDown
        Get
            Return My.Resources.message_down
        End Get
    End Property
End Class
