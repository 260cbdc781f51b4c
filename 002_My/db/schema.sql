-- Database of the fixed-asset register, in PostgreSQL's dialect (what runs behind the SQL Server
-- stand-in). Names are unquoted, so they match the program's T-SQL in any letter case.

create table TUzytkownicy (
    login varchar(50) primary key,
    haslo varchar(100) not null,
    id_uzytkownik serial unique,
    nazwisko varchar(100)
);

create table TOkresyBilansowe (
    id_okres_bilansowy serial primary key,
    rok integer not null unique
);

create table TOkresy (
    id_okres serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe on delete cascade,
    nazwa_okresu varchar(50),
    miesiac integer,
    zamkniety integer not null default 0
);

create table TGrupyKont (
    id_grupa_kont serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe,
    symbol_grupy_kont varchar(20),
    nazwa_grupy_kont varchar(100)
);

create table TKonta (
    id_konto serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe,
    konto varchar(30),
    nazwa_konta varchar(100)
);

create table TGrupyKontPozycje (
    id_grupa_kont_pozycje serial primary key,
    id_grupa_kont integer references TGrupyKont on delete cascade,
    id_konto integer references TKonta on delete cascade,
    wskaznik numeric(10,2)
);

create table TGrupyKlasyfikatorow (
    id_grupa_klasyfikatorow integer primary key,
    nazwa_grupy_klasyfikatorow varchar(100),
    ukryty integer not null default 0
);

create table TKlasyfikatory (
    id_klasyfikator serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe,
    id_grupa_klasyfikatorow integer references TGrupyKlasyfikatorow,
    symbol_klasyfikatora varchar(20),
    nazwa_klasyfikatora varchar(100)
);

create table TSrodkiTrwale (
    id_srodek_trwaly serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe,
    klrst varchar(10),
    numer_inwentarzowy integer,
    nazwa varchar(200),
    opis varchar(500),
    data_powstania timestamp(0),
    data_nabycia timestamp(0),
    stawka numeric(6,2),
    id_klasyfikator_typ_amortyzacji integer,
    id_klasyfikator_osoba_odpowiedzialna integer,
    id_klasyfikator_przeznaczenia integer,
    id_klasyfikator_sposob_wykorzystania integer,
    id_klasyfikator_typ_wlasnosc integer,
    id_klasyfikator_miejsce_uzytkowania integer,
    id_grupa_kont_amortyzacji integer,
    id_konto_wartosci integer,
    id_konto_umorzenia integer,
    id_konto_amortyzacji integer,
    id_konto_pomocnicze integer
);

create table TRodzajeTransakcji (
    id_rodzaj_transakcji serial primary key,
    symbol_transakcji varchar(10) not null,
    nazwa_transakcji varchar(100),
    kierunek integer,
    typ_wartosc_poczatkowa integer,
    typ_wartosc_umorzenia integer,
    typ_wartosc_amortyzacji integer,
    ukryty integer not null default 0
);

create table TTransakcje (
    id_transakcja serial primary key,
    id_okres_bilansowy integer references TOkresyBilansowe,
    id_okres integer references TOkresy,
    id_srodek_trwaly integer references TSrodkiTrwale,
    id_rodzaj_transakcji integer references TRodzajeTransakcji,
    id_okres_przyjecia integer,
    numer_transakcji integer,
    data_transakcji timestamp(0),
    uwagi varchar(500),
    wartosc_poczatkowa numeric(18,2) not null default 0,
    wartosc_umorzenia numeric(18,2) not null default 0,
    wartosc_amortyzacji numeric(18,2) not null default 0,
    zaksiegowany integer not null default 0,
    id_konto_inwestycyjne integer
);

create table TRodzaje (
    symbol varchar(10) primary key,
    nazwa varchar(100),
    kierunek varchar(10)
);

create table TGrupy (
    symbol varchar(10) primary key,
    nazwa varchar(100),
    stawka numeric(6,2),
    okres_am integer,
    metoda_am varchar(20),
    opis varchar(200)
);

create table TMiejsca (
    symbol varchar(10) primary key,
    nazwa varchar(100),
    opis varchar(200)
);

create table TSlowniki (
    id_slownik serial primary key,
    nazwa varchar(100)
);

create table TSlownikiWiersze (
    id_slownik_wiersz serial primary key,
    id_slownik integer references TSlowniki on delete cascade,
    nazwa varchar(100)
);

create table TSlownikiSrodkaTrwalego (
    id_slownik_srodek_trwaly serial primary key,
    id_srodek_trwaly integer references TSrodkiTrwale on delete cascade,
    id_slownik_wiersz integer references TSlownikiWiersze on delete cascade,
    opis varchar(200)
);

create table TUwagi (
    id_uwaga serial primary key,
    id_uzytkownik integer,
    wiadomosc text,
    wyslano integer not null default 0,
    data_utworzenia timestamp(0)
);

create table TParametrySystemu (
    id_parametr serial primary key,
    funkcjonalnosc varchar(100),
    nazwa varchar(100),
    login varchar(50),
    typ varchar(20),
    ukryty char(1),
    wartosc_s varchar(500),
    wartosc_n numeric(18,4),
    wartosc_d timestamp(0)
);

create table TKonfiguracja (
    klucz varchar(100) primary key,
    wartosc varchar(500),
    opis varchar(200),
    ukryty char(1)
);

-- Creates balance year rok with its months (0 is the opening balance, 1-12 the calendar months)
-- and its amortization types (classifier group 1, which no form edits).
create function EST_UtworzOkresBilansowy(p_rok integer, p_z_miesiacami integer) returns void as $$
declare
    v_id integer;
    v_nazwy text[] := array['Bilans otwarcia', 'Styczeń', 'Luty', 'Marzec', 'Kwiecień', 'Maj', 'Czerwiec', 'Lipiec',
                            'Sierpień', 'Wrzesień', 'Październik', 'Listopad', 'Grudzień'];
begin
    if exists (select 1 from TOkresyBilansowe where rok = p_rok) then
        raise exception 'Okres bilansowy % już istnieje', p_rok;
    end if;
    insert into TOkresyBilansowe (rok) values (p_rok) returning id_okres_bilansowy into v_id;
    if p_z_miesiacami = 1 then
        for m in 0..12 loop
            insert into TOkresy (id_okres_bilansowy, nazwa_okresu, miesiac, zamkniety) values (v_id, v_nazwy[m + 1], m, 0);
        end loop;
    end if;
    insert into TKlasyfikatory (id_okres_bilansowy, id_grupa_klasyfikatorow, symbol_klasyfikatora, nazwa_klasyfikatora)
    values (v_id, 1, 'L', 'Liniowa'), (v_id, 1, 'D', 'Degresywna'), (v_id, 1, 'J', 'Jednorazowa');
end;
$$ language plpgsql;
