Namespace LogicCompiler
''' <summary>
''' Pairs one buyer node with one seller node on a logic level and swaps BPIs between them until the
''' buyer's BPIs are aligned. FindABuyer must run before FindASeller and MakeTheTrade, because both
''' read the buyer's PreferredBoundary and the BPIs it holds.
''' </summary>
Public Class Broker
    Private _complete As Boolean = False

    Private _buyer As New PLCnode
    Public ReadOnly Property Buyer() As PLCnode
        Get
            Return _buyer
        End Get
    End Property
    Private _seller As New PLCnode
    Public ReadOnly Property Seller() As PLCnode
        Get
            Return _seller
        End Get
    End Property

    ''' <summary>
    ''' Counts trades over the whole life of this Broker, not per call. MakeTheTrade stops once this
    ''' count passes 1000.
    ''' </summary>
    Private _tradeNumber As Integer = 0
    ''' <summary>
    ''' Picks the non-buffer, not-yet-aligned node with the highest BuyerMotivation that still has a
    ''' BPI to trade and a PreferredBoundary of 0 or more. Buffers are never buyers. Because the
    ''' comparison is strictly greater, a tie keeps the earlier node. An empty list returns False.
    ''' </summary>
    Public Function FindABuyer(ByVal NodesOnThisLevel As List(Of PLCnode)) As Boolean
        Dim _foundABuyer As Boolean = False
        Dim bufferStealth As New PLCnode
        Dim ActualBuffer As New PLCnode
        ' A fresh node replaces the previous buyer, so a failed search leaves no buyer from an
        ' earlier call.
        _buyer = Nothing
        _buyer = New PLCnode
        Dim BPIToTrade As Integer
        Dim rlnb As Integer
        For Each PLCnodeX As PLCnode In NodesOnThisLevel
            If PLCnodeX.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                If PLCnodeX.Stealth Then
                    bufferStealth = PLCnodeX
                Else
                    ActualBuffer = PLCnodeX
                End If
            Else
                ' Only consider the node as a buyer if it is not already aligned
                If Not PLCnodeX.BPIsAligned() Then
                    If PLCnodeX.BuyerMotivation > _buyer.BuyerMotivation Then
                        BPIToTrade = PLCnodeX.GetBPIToTrade
                        If BPIToTrade >= 0 Then
                            If PLCnodeX.PreferredBoundary >= 0 Then
                                _buyer = PLCnodeX
                            End If
                        End If
                    End If
                End If
            End If
        Next
        ' A Level of 0 or more is taken to mean a node from the list was chosen.
        If _buyer.Level >= 0 Then
            With _buyer
                rlnb = .Inputs - .BPIsInMostPopularBIN
                If _buyer.PreferredBoundary >= 0 Then
                    _foundABuyer = True
                End If
            End With
        End If
        Return _foundABuyer
    End Function
    ''' <summary>
    ''' A seller must hold a BPI the buyer does not already have. Non-buffers must also not be the
    ''' buyer or one of its linked nodes, must not be aligned, and must have the buyer's preferred
    ''' boundary in their input bins. Real buffers are judged only through ScoreSellerMotivation.
    ''' The most motivated candidate wins.
    ''' </summary>
    Public Function FindASeller(ByVal NodesOnThisLevel As List(Of PLCnode)) As Boolean
        Dim _foundASeller As Boolean = False
        Dim ActualBuffer As New PLCnode
        Dim bufferStealth As New PLCnode
        _seller = Nothing
        ' As in FindABuyer, a failed search leaves no seller from the last call.
        _seller = New PLCnode
        Dim BPIToSell As Integer
        Dim rlnb As Integer
        For Each PLCnodeX As PLCnode In NodesOnThisLevel
            If PLCnodeX.NodeLCM = BaslerMarkers.LogicComponentMnemonics.Buffer Then
                If PLCnodeX.Stealth Then
                    bufferStealth = PLCnodeX
                    ' A stealth buffer is only a fallback. It is taken while nothing has been
                    ' chosen yet, and any later candidate with higher motivation replaces it.
                    If _seller.Level < 0 Then
                        ' No potential sellers yet
                        ' Consider the stealth buffer
                        If PLCnodeX.InputBins.Contains(_buyer.PreferredBoundary) Then
                            BPIToSell = FindABPItoSell(PLCnodeX)
                            If BPIToSell >= 0 Then
                                _seller = PLCnodeX
                            End If
                        End If
                    End If
                Else
                    ActualBuffer = PLCnodeX
                    If PLCnodeX.ScoreSellerMotivation(_buyer.PreferredBoundary) > _seller.SellerMotivation Then
                        BPIToSell = FindABPItoSell(PLCnodeX)
                        If BPIToSell >= 0 Then
                            _seller = PLCnodeX
                        End If
                    End If
                End If
            Else
                If PLCnodeX.NodeNum <> _buyer.NodeNum Then
                    If _buyer.LinkedNodes.Contains(PLCnodeX.NodeNum) Then
                        ' A seller can not be a linked node of a buyer
                    Else
                        If PLCnodeX.BPIsAligned Then
                            ' Don't get things that are finished
                        Else
                            If PLCnodeX.InputBins.Contains(_buyer.PreferredBoundary) Then
                                ' Node is linked via a bin to the buyer
                                If PLCnodeX.ScoreSellerMotivation(_buyer.PreferredBoundary) > _seller.SellerMotivation Then
                                    ' Node is a more motivated seller than the current potential seller
                                    BPIToSell = FindABPItoSell(PLCnodeX)
                                    If BPIToSell >= 0 Then
                                        _seller = PLCnodeX
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next
        If _seller.Level >= 0 Then
            With _seller
                rlnb = .Inputs - .BPIsInNextMostPopularBIN
                _foundASeller = True
            End With
        End If
        Return _foundASeller
    End Function

    ''' <summary>
    ''' Asks the node for a BPI in the buyer's preferred boundary, skipping any BPI the buyer
    ''' already holds. Each rejected BPI goes on the list passed back to GetBPIToSell, so the next
    ''' call is asked for a different one. Returns -1 when none is left.
    ''' </summary>
    Private Function FindABPItoSell(ByVal PotentialSellerNode As PLCnode) As Integer
        Dim BPIToSell As Integer = -1
        Dim MethodName As String = "FindABPItoSell"
        Dim Done As Boolean = False
        Dim ListOfPreviousBPIsSold As New List(Of Integer)
        Try
            While Not Done
                BPIToSell = PotentialSellerNode.GetBPIToSell(_buyer.PreferredBoundary, ListOfPreviousBPIsSold)
                If BPIToSell < 0 Then
                    Done = True
                Else
                    ' Need to make sure that this buyer doesn't already have 
                    '  this part (typically, this function will be used with buffers)
                    If _buyer.GotThisBPI(BPIToSell) Then
                        ListOfPreviousBPIsSold.Add(BPIToSell)
                    Else
                        Done = True
                    End If
                End If
            End While
        Catch ex As Exception
            ' Exceptions are only written to the console; the caller gets -1, as when none is left.
            BPIToSell = -1
            Console.WriteLine("{0} exception {1}", MethodName, ex.Message)
        End Try
        Return BPIToSell
    End Function

    ''' <summary>
    ''' Repeats one-for-one swaps between the current buyer and seller. It stops when the seller has
    ''' nothing to sell, the buyer becomes aligned or has nothing to trade, either node fails
    ''' CheckInputs, or the lifetime trade count passes 1000.
    ''' </summary>
    Public Function MakeTheTrade() As Integer
        Dim NumberOfTradesDone As Integer = 0
        Dim Done As Boolean = False
        Dim TooManyTradesCount As Boolean = False
        Dim BPIToSell As Integer
        Dim BPIToTrade As Integer
        While Not (Done Or TooManyTradesCount)
            If _seller.CheckInputs Then
                BPIToSell = FindABPItoSell(_seller)
                If BPIToSell < 0 Then
                    Done = True
                Else
                    If _buyer.CheckInputs Then
                        If _buyer.BPIsAligned Then
                            ' Quite possible that seller resides on same
                            '  level as the buyer. As PreProcessing continues,
                            '  new buyers that are the seller (or a linked
                            '  node of the seller) may go ahead and complete
                            '  prematurely. If this happens, skip and find another.
                            Done = True
                        Else
                            BPIToTrade = _buyer.GetBPIToTrade
                            If BPIToTrade < 0 Then
                                Done = True  ' No more parts to trade
                            Else
                                ' Trade!
                                _seller.SellBPIForThis(BPIToTrade)
                                _buyer.TradeBPIForThis(BPIToSell)
                                ' Keep a running total of the number of trades
                                '  that end up occuring on this level
                                NumberOfTradesDone += 1
                                ' and the over-all number of trades that end up occuring
                                _tradeNumber += 1
                                ' The counter starts at 0, so the 1001st trade on this Broker sets
                                ' the flag. That trade has already been made by then.
                                If _tradeNumber > 1000 Then
                                    ' If there are too many trades, then exit this process
                                    '  This is normally doesn't happen.
                                    TooManyTradesCount = True
                                End If
                                If _buyer.BPIsAligned Then
                                    ' A buyer is complete
                                    Done = True
                                End If
                            End If
                        End If
                    Else
                        ' A failed CheckInputs ends the loop through the trade-limit flag rather
                        ' than through Done.
                        TooManyTradesCount = True
                    End If
                End If
            Else
                TooManyTradesCount = True
            End If
        End While
        ' NumberOfTradesDone is returned so that the recursive bucket
        '  calling this function can keep a count of how many trades
        '  had to be done in the close proximity of one another.
        Return NumberOfTradesDone
    End Function

    Public ReadOnly Property Complete() As Boolean
        Get
            Return _complete
        End Get
    End Property

End Class
End Namespace
