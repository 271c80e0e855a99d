-- Visor's database (SQLite): the tables and columns that its SQL reads and writes, and the
-- settings rows that it starts with.
CREATE TABLE DestinoPedidos (NumVenta INTEGER, IdEnvio INTEGER, Linea INTEGER, NumProducto INTEGER, CodProd INTEGER,
    Denom TEXT, Unidades INTEGER, Fecha TEXT, Mesa INTEGER DEFAULT 0, Estado INTEGER DEFAULT 1, ServidoParcial TEXT);
CREATE TABLE LineasPedido (NumVenta INTEGER, IdEnvio INTEGER, Linea INTEGER, NumProducto INTEGER, Codigo INTEGER,
    Tipo INTEGER, Descripcion TEXT, Observaciones TEXT);
CREATE TABLE ServidosParcial (NumVenta INTEGER, IdEnvio INTEGER, NumProducto INTEGER, Linea INTEGER,
    HoraServido TEXT, FechaServido TEXT, Estado INTEGER);
CREATE TABLE Ventas (IdVenta INTEGER, Observaciones_Entrega TEXT);
CREATE TABLE PuntosVenta (Codigo INTEGER, NumMesa TEXT);
CREATE TABLE ZonasVenta (Codigo INTEGER, Nombre TEXT);
CREATE TABLE Idiomas (Idioma TEXT, UltCodigoZona INTEGER, UltTipoVistaZona INTEGER, UltSegRefresco_VistaZona INTEGER,
    ActivarSegActualizacion INTEGER, PedirPwdAnular INTEGER);
CREATE TABLE Principal (Leer_Cajon_Dinero INTEGER, ComandoCajon TEXT, UtilizarVisorCocina INTEGER, InstVisorCocina TEXT);
CREATE TABLE DirectoImpresion (CodZonaImp INTEGER, Idioma TEXT, SecuenciaCorte TEXT);
CREATE TABLE ImpresorasRed (Numero INTEGER, Nombre TEXT, Idioma TEXT, ModoImpresion TEXT, Fuente TEXT DEFAULT 'Courier New',
    NumCaracteres INTEGER DEFAULT 40);
CREATE TABLE Vistas (Aplicacion TEXT, Grupo INTEGER, CodigoDeZona INTEGER);
CREATE TABLE Traducciones (Formulario TEXT, Control TEXT, Texto TEXT);
CREATE TABLE Envios_Cocina (PuntoVenta_Origen INTEGER);
CREATE TABLE Eventos_PantallasTactiles (CodMesa INTEGER, FechaReserva TEXT);
CREATE TABLE Empresas_Config (IdEmpresa INTEGER, CifEmpresa TEXT);
CREATE TABLE Clientes (Cif TEXT, Series_Fac TEXT, Contador INTEGER, Serie TEXT);

INSERT INTO Idiomas VALUES ('es', 1, 1, 30, 1, 0);
INSERT INTO Principal VALUES (0, '', -1, '');
INSERT INTO Vistas VALUES ('P-Tactil2017', 1, 1);
