-- Seed data: versions that CheckVersionDataBaseAndApp compares, transaction types, classifier
-- groups, the first user and the configuration keys the program reads.

insert into TParametrySystemu (funkcjonalnosc, nazwa, typ, ukryty, wartosc_s) values
    ('WERSJA', 'wersja_bazy_danych', 'String', 'T', '20150618'),
    ('WERSJA', 'wersja_procedur', 'String', 'T', '20210325'),
    ('WERSJA', 'wymagana_wersja_programu', 'String', 'T', '20240226'),
    ('Place', 'Nazwa', 'String', 'N', 'Sigma');

insert into TUzytkownicy (login, haslo, nazwisko) values ('admin', 'admin', 'Administrator');

insert into TRodzajeTransakcji (symbol_transakcji, nazwa_transakcji, kierunek, typ_wartosc_poczatkowa, typ_wartosc_umorzenia, typ_wartosc_amortyzacji, ukryty) values
    ('BO', 'Bilans otwarcia', 1, 1, 1, 0, 0),
    ('OT', 'Przyjęcie środka trwałego', 1, 1, 0, 0, 0),
    ('AM', 'Amortyzacja miesięczna', 1, 0, 1, 1, 0),
    ('LT', 'Likwidacja środka trwałego', -1, 1, 1, 0, 0);

insert into TGrupyKlasyfikatorow (id_grupa_klasyfikatorow, nazwa_grupy_klasyfikatorow) values
    (1, 'Typ amortyzacji'), (2, 'Osoba odpowiedzialna'), (3, 'Przeznaczenie'), (4, 'Sposób wykorzystania'),
    (5, 'Typ własności'), (6, 'Miejsce użytkowania'), (7, 'Inne');

insert into TKonfiguracja (klucz, wartosc, opis, ukryty) values
    ('katalog_archiwizacji', '/tmp/sigmaest-backup', 'Folder archiwizacji bazy danych', 'N'),
    ('Export\Import do XML', '', 'Folder plików XML z transakcjami', 'N');
