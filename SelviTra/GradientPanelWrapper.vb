' Exposes a few appearance settings of the contained GradientPanel1 as properties of this class.
' Each getter reads the panel's current value and each setter writes straight through to it, so
' this class keeps no copy of its own.
Imports Ascend
Imports Ascend.Windows.Forms
Public Class GradientPanelWrapper


    Public Property GradientHighColor As Color
        Get
            ' The getter uses Visual Basic's implicit return variable: assigning to the property
            ' name sets the value returned.
            GradientHighColor = GradientPanel1.GradientHighColor
        End Get
        Set(value As Color)
            GradientPanel1.GradientHighColor = value
        End Set
    End Property


    Public Property GradientLowColor As Color
        Get
            GradientLowColor = GradientPanel1.GradientLowColor
        End Get
        Set(value As Color)
            GradientPanel1.GradientLowColor = value
        End Set
    End Property


    Public Property RenderMode As RenderMode
        Get
            RenderMode = GradientPanel1.RenderMode
        End Get
        Set(value As RenderMode)
            GradientPanel1.RenderMode = value
        End Set
    End Property


    Public Property GradientMode As Drawing2D.LinearGradientMode
        Get
            GradientMode = GradientPanel1.GradientMode
        End Get
        Set(value As Drawing2D.LinearGradientMode)
            GradientPanel1.GradientMode = value
        End Set
    End Property

    Public Property Alpha As Integer
        Get
            Alpha = GradientPanel1.Alpha
        End Get
        Set(value As Integer)
            ' No range check is made here; the integer goes to GradientPanel1 unchanged.
            GradientPanel1.Alpha = value
        End Set
    End Property

    Public Property CornerRadius As CornerRadius
        Get
            CornerRadius = GradientPanel1.CornerRadius
        End Get
        Set(value As CornerRadius)
            GradientPanel1.CornerRadius = value
        End Set
    End Property

    Public Property Caption As String
        Get
            ' Caption is the panel's Text under another name, so changing Text elsewhere changes
            ' what Caption returns.
            Caption = GradientPanel1.Text
        End Get
        Set(value As String)
            GradientPanel1.Text = value
        End Set
    End Property

End Class
