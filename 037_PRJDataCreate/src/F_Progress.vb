''' <summary>
''' Displays a message and a progress bar; setting MaximumValue resets it to zero, and each CountUp
''' call advances one step and repaints.
''' </summary>
Public Class F_Progress

    Public WriteOnly Property Comment()
        Set(ByVal value)
            lblComment.Text = value
        End Set
    End Property

    Public WriteOnly Property MaximumValue()
        Set(ByVal value)
            pgsBar.Minimum = 0
            pgsBar.Maximum = value
            pgsBar.Value = 0
            Me.Refresh()
        End Set
    End Property

    Public Sub CountUp()
        ' Values past Maximum throw, so CountUp calls must not outnumber the last MaximumValue.
        pgsBar.Value += 1
        Me.Refresh()
    End Sub

End Class
