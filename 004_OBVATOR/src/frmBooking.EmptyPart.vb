Imports BLL
Imports Model

Imports System.Data.SqlClient

Imports System.Drawing.Printing


Partial Public Class frmBooking
    Inherits System.Windows.Forms.Form


End Class
