Namespace My.Resources
    ' The texts of Form1, read from Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("二维码生成器.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property message1() As String
            Get
                Return ResourceManager.GetString("message1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message2() As String
            Get
                Return ResourceManager.GetString("message2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message3() As String
            Get
                Return ResourceManager.GetString("message3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message5() As String
            Get
                Return ResourceManager.GetString("message5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message6() As String
            Get
                Return ResourceManager.GetString("message6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message7() As String
            Get
                Return ResourceManager.GetString("message7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message8() As String
            Get
                Return ResourceManager.GetString("message8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message9() As String
            Get
                Return ResourceManager.GetString("message9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message18() As String
            Get
                Return ResourceManager.GetString("message18", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message19() As String
            Get
                Return ResourceManager.GetString("message19", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message26() As String
            Get
                Return ResourceManager.GetString("message26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message28() As String
            Get
                Return ResourceManager.GetString("message28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message_nt() As String
            Get
                Return ResourceManager.GetString("message_nt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property message_del() As String
            Get
                Return ResourceManager.GetString("message_del", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lblRoad() As String
            Get
                Return ResourceManager.GetString("lblRoad", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
