''' <summary>
''' Supplies 10-point Tahoma fonts in regular, bold, underline and italic styles through shared
''' properties. Each getter builds a new Font on every read, so two reads never return the same
''' object.
''' </summary>
Friend NotInheritable Class Fonts

#Region " Properties "
    ''' <summary>
    ''' The constructor is empty because every property is Shared and needs no instance.
    ''' </summary>
    Public Sub New()
    End Sub

    Friend Shared ReadOnly Property RegularFont() As System.Drawing.Font
        Get
            Return New System.Drawing.Font("Tahoma", 10, FontStyle.Regular)
        End Get
    End Property
    Friend Shared ReadOnly Property BoldFont() As System.Drawing.Font
        Get
            Return New System.Drawing.Font("Tahoma", 10, FontStyle.Bold)
        End Get
    End Property
    Friend Shared ReadOnly Property UnderlineFont() As System.Drawing.Font
        Get
            Return New System.Drawing.Font("Tahoma", 10, FontStyle.Underline)
        End Get
    End Property
    Friend Shared ReadOnly Property ItalicFont() As System.Drawing.Font
        Get
            Return New System.Drawing.Font("Tahoma", 10, FontStyle.Italic)
        End Get
    End Property
#End Region

End Class
