-- Stand-in for the flight recorder that fills Lat_Long\LatLongDB.db: a few recorded flights, one
-- table each, one row for each position recorded.
CREATE TABLE "Flight_LIMC_LIRF" (latitude_value REAL, longitude_value REAL);
INSERT INTO "Flight_LIMC_LIRF" VALUES (45.6306, 8.7281), (45.0153, 9.8412), (44.1021, 10.9933), (42.9364, 11.8920), (41.8003, 12.2389);
CREATE TABLE "Flight_KJFK_KBOS" (latitude_value REAL, longitude_value REAL);
INSERT INTO "Flight_KJFK_KBOS" VALUES (40.6398, -73.7789), (41.0832, -72.9120), (41.6017, -71.8834), (42.3656, -71.0096);
CREATE TABLE "Flight_RJAA_RJBB" (latitude_value REAL, longitude_value REAL);
INSERT INTO "Flight_RJAA_RJBB" VALUES (35.7647, 140.3864), (35.3320, 138.6031), (34.9852, 136.8866), (34.4347, 135.2440);
CREATE TABLE "Flight_YSSY_NZAA" (latitude_value REAL, longitude_value REAL);
INSERT INTO "Flight_YSSY_NZAA" VALUES (-33.9461, 151.1772), (-34.8015, 159.0126), (-35.6142, 167.3308), (-37.0082, 174.7850);
