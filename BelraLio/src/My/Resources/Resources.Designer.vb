Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BelraLio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ErrInvalidPassword() As String
            Get
                Return ResourceManager.GetString("ErrInvalidPassword")
            End Get
        End Property

        Friend ReadOnly Property ErrInvalidPassword2() As String
            Get
                Return ResourceManager.GetString("ErrInvalidPassword2")
            End Get
        End Property

        Friend ReadOnly Property ErrPasswordNotFound() As String
            Get
                Return ResourceManager.GetString("ErrPasswordNotFound")
            End Get
        End Property

        Friend ReadOnly Property InfPasswordAccepted() As String
            Get
                Return ResourceManager.GetString("InfPasswordAccepted")
            End Get
        End Property

        Friend ReadOnly Property InfPasswordChanged() As String
            Get
                Return ResourceManager.GetString("InfPasswordChanged")
            End Get
        End Property

        Friend ReadOnly Property InfProdName() As String
            Get
                Return ResourceManager.GetString("InfProdName")
            End Get
        End Property
    End Module
End Namespace
