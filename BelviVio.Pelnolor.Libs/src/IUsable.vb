' Exposes two read-only delegates, one for initializing and one for disposing.
Option Strict Off

Imports System
Imports System.ComponentModel

Public Interface IUsable

  ReadOnly Property InitializeAction() As System.Action
  ReadOnly Property DiaposeAction() As System.Action

End Interface
