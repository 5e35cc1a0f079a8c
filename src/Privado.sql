-- Schema of the database that CierreBD works on: each table and column that Form1's SQL names.
-- Dates are kept as 'yyyy-MM-dd HH:mm:ss'.
CREATE TABLE Empleados (Nombre TEXT, Perfil INTEGER, Password TEXT);
CREATE TABLE TiempoBase (ulFechaCierre DATETIME);
CREATE TABLE HistoricoFechasCierre (FechaInforme DATETIME, FechaCierre DATETIME, numCierre INTEGER);

CREATE TABLE VentasDoExtras (idVenta INTEGER, Fecha DATETIME);
CREATE TABLE lineasTicket (idVenta INTEGER, idArticulo INTEGER, cantidad REAL);
CREATE TABLE linVentasDoExtras (idVenta INTEGER);
CREATE TABLE linVentasArticulosDelete (idVenta INTEGER);
CREATE TABLE lineasTicketLibres (idVenta INTEGER);

CREATE TABLE VentasBarra (idVentaBarra INTEGER, Fecha DATETIME);
CREATE TABLE linVentasBarra (idVentaBarra INTEGER);
CREATE TABLE lineasTicketBarra (idVentaBarra INTEGER);
CREATE TABLE linVentasBarraLibres (idVentaBarra INTEGER);
CREATE TABLE lineasTicketBarraLibres (idVentaBarra INTEGER);
CREATE TABLE linVentasBarraDelete (idVentaBarra INTEGER);

CREATE TABLE PizzasCompletas (idPizzaCompleta INTEGER, Fecha DATETIME);
CREATE TABLE linPizzasHechas (idPizzaCompleta INTEGER);
CREATE TABLE PizzasCompletasLibres (idPizzaCompleta INTEGER, Fecha DATETIME);
CREATE TABLE linPizzasHechasLibres (idPizzaCompleta INTEGER);
CREATE TABLE PreciosSalsaHechas (idPizzaCompleta INTEGER, Fecha DATETIME);
CREATE TABLE PreciosSalsaHechasLibres (idPizzaCompleta INTEGER, Fecha DATETIME);

CREATE TABLE Caja (Fecha DATETIME);
CREATE TABLE MovimientosCaja (Fecha DATETIME);
CREATE TABLE Gastos (Fecha DATETIME);
CREATE TABLE Pedidos (Fecha DATETIME);
CREATE TABLE Reservas (Fecha DATETIME);
CREATE TABLE Invitaciones (Fecha DATETIME);
CREATE TABLE Devoluciones (Fecha DATETIME);
CREATE TABLE Cobros (Fecha DATETIME);
CREATE TABLE Arqueos (Fecha DATETIME);
CREATE TABLE tiempoLinComanda (Fecha DATETIME);
