Imports Zenvitor.CommUtilities

''' <summary>
''' Picks the image set for the screen: the _2x images on a scaled screen.
''' </summary>
Friend Class ResMgr
    Private Shared ReadOnly m_large As IResourceTable = New LargeResourceTable()
    Private Shared ReadOnly m_normal As IResourceTable = New NormalResourceTable()

    Public Shared ReadOnly Property Table As IResourceTable
        Get
            Return If(DpiHelper.Scaled, m_large, m_normal)
        End Get
    End Property
End Class
