-- Schema of the main database (the first line of c:\galderix\galderix.ini).
CREATE TABLE GALDERIX_VERSIO (VERSIO DOUBLE);
CREATE TABLE GALDERIX_USERS (EQUIP TEXT, VERSIO DOUBLE, PERFIL TEXT);
