-- The tables of the daily .mdb files, for the Jet stand-in, where each .mdb file is an SQLite
-- database. The log file holds the LogDataTable line alone, the host file the other three.
CREATE TABLE LogDataTable (date_time INT, label CHAR(1), lan CHAR(1), tcp_udp CHAR(1), in_out CHAR(1), in_ip INT, in_port SMALLINT, out_ip INT, out_port SMALLINT);
CREATE TABLE HostDt (ipval INT, host_name VARCHAR(255), mac_address VARCHAR(17), cleate_time INT, delete_time INT);
CREATE TABLE DnsHostDt (ipval INT, host_name VARCHAR(255), cleate_time INT, delete_time INT);
CREATE TABLE IpMacDhcpDt (ipval INT, mac_address VARCHAR(17), cleate_time INT, delete_time INT);
