Namespace My.Resources

    ''' <summary>
    ''' The images of My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GAME.bat.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetImage(ByVal Name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(Name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property game_bonus() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("game_bonus")
            End Get
        End Property

        Friend ReadOnly Property double_bonus() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("double_bonus")
            End Get
        End Property

        Friend ReadOnly Property CHIRI() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("CHIRI")
            End Get
        End Property

        Friend ReadOnly Property MUKUT() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("MUKUT")
            End Get
        End Property

        Friend ReadOnly Property VOTAY() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("VOTAY")
            End Get
        End Property

        Friend ReadOnly Property ETTA() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("ETTA")
            End Get
        End Property

        Friend ReadOnly Property JHANDI() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("JHANDI")
            End Get
        End Property

        Friend ReadOnly Property PANNA() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("PANNA")
            End Get
        End Property

        Friend ReadOnly Property CHIRI_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("CHIRI_min_16x16")
            End Get
        End Property

        Friend ReadOnly Property MUKUT_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("MUKUT_min_16x16")
            End Get
        End Property

        Friend ReadOnly Property VOTAY_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("VOTAY_min_16x16")
            End Get
        End Property

        Friend ReadOnly Property ETTA_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("ETTA_min_16x16")
            End Get
        End Property

        Friend ReadOnly Property JHANDI_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("JHANDI_min_16x16")
            End Get
        End Property

        Friend ReadOnly Property PANNA_min_16x16() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("PANNA_min_16x16")
            End Get
        End Property
    End Module
End Namespace
