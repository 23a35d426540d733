' Holds the public oCleGsor reference to the order entity, which Init creates and the
' order-generation code drives. It also exposes six read-only Moduli properties, each returning a
' private field that is set only by its initializer, so every property reports a fixed value of
' this class.
Partial Public Class CLEVEHHED
    Inherits CLE__BASE

    Public oCleGsor As CLEORGSOR
    Private Moduli_P As Integer = 1073741823
    Public ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Private ModuliExt_P As Integer = 1024
    Public ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property

    Private ModuliSup_P As Integer = 0
    Public ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Private ModuliSupExt_P As Integer = 0
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property

    Private ModuliPtn_P As Integer = 0
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Private ModuliPtnExt_P As Integer = 0
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

End Class
