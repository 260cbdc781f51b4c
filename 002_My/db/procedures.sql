-- Procedures of the program, in PL/pgSQL. The SQL Server stand-in runs "Exec X @a, @b" as
-- "select * from X(@a, @b)".

-- The next free document number of a type in a balance period.
create function EST_nastepny_numer(p_id_okres_bilansowy integer, p_id_rodzaj integer) returns integer as $$
    select coalesce(max(numer_transakcji), 0) + 1 from TTransakcje
    where id_okres_bilansowy = p_id_okres_bilansowy and id_rodzaj_transakcji = p_id_rodzaj;
$$ language sql;

-- With 0 the name of the first month (1-12) of the year still open, with 1 the last closed one.
create function EST_miesiace_nazwy(p_rok integer, p_zamkniety integer) returns varchar as $$
    select coalesce((
        select o.nazwa_okresu from TOkresy o join TOkresyBilansowe b on b.id_okres_bilansowy = o.id_okres_bilansowy
        where b.rok = p_rok and o.miesiac between 1 and 12 and o.zamkniety = p_zamkniety
        order by case when p_zamkniety = 0 then o.miesiac else -o.miesiac end
        limit 1), 'Brak miesiąca');
$$ language sql;

-- Depreciation of the first open month: one AM document per asset in use, the monthly amount
-- from its rate on its initial value and never past what remains; then the month is closed.
create function EST_Naliczenie_umorzenia(p_rok integer) returns void as $$
declare
    v_okres TOkresy%rowtype;
    v_am integer := (select id_rodzaj_transakcji from TRodzajeTransakcji where symbol_transakcji = 'AM');
    v_numer integer;
    v_kwota numeric(18,2);
    r record;
begin
    select o.* into v_okres from TOkresy o join TOkresyBilansowe b on b.id_okres_bilansowy = o.id_okres_bilansowy
    where b.rok = p_rok and o.miesiac between 1 and 12 and o.zamkniety = 0 order by o.miesiac limit 1;
    if not found then
        raise exception 'Brak otwartego miesiąca w roku %', p_rok;
    end if;
    v_numer := EST_nastepny_numer(v_okres.id_okres_bilansowy, v_am);
    for r in
        select s.id_srodek_trwaly, s.stawka,
               sum(t.wartosc_poczatkowa * rt.kierunek) as wartosc, sum(t.wartosc_umorzenia * rt.kierunek) as umorzenie
        from TSrodkiTrwale s
        join TTransakcje t on t.id_srodek_trwaly = s.id_srodek_trwaly
        join TRodzajeTransakcji rt on rt.id_rodzaj_transakcji = t.id_rodzaj_transakcji
        join TOkresy o on o.id_okres = t.id_okres
        where s.id_okres_bilansowy = v_okres.id_okres_bilansowy and o.miesiac <= v_okres.miesiac
          and (s.data_nabycia is null or s.data_nabycia < make_date(p_rok, v_okres.miesiac, 1) + interval '1 month')
        group by s.id_srodek_trwaly, s.stawka
    loop
        v_kwota := least(round(r.wartosc * coalesce(r.stawka, 0) / 100 / 12, 2), r.wartosc - r.umorzenie);
        if v_kwota > 0 then
            insert into TTransakcje (id_okres_bilansowy, id_okres, id_okres_przyjecia, id_srodek_trwaly, id_rodzaj_transakcji,
                                     numer_transakcji, data_transakcji, uwagi, wartosc_umorzenia, wartosc_amortyzacji)
            values (v_okres.id_okres_bilansowy, v_okres.id_okres, v_okres.id_okres, r.id_srodek_trwaly, v_am, v_numer,
                    make_date(p_rok, v_okres.miesiac, 1) + interval '1 month' - interval '1 day',
                    'Umorzenie ' || v_okres.nazwa_okresu, v_kwota, v_kwota);
            v_numer := v_numer + 1;
        end if;
    end loop;
    update TOkresy set zamkniety = 1 where id_okres = v_okres.id_okres;
end;
$$ language plpgsql;

-- Removes the depreciation documents of the last closed month and opens it again.
create function EST_Cofniecie_zamknietego_miesiaca(p_rok integer) returns void as $$
declare
    v_okres TOkresy%rowtype;
begin
    select o.* into v_okres from TOkresy o join TOkresyBilansowe b on b.id_okres_bilansowy = o.id_okres_bilansowy
    where b.rok = p_rok and o.miesiac between 1 and 12 and o.zamkniety = 1 order by o.miesiac desc limit 1;
    if not found then
        raise exception 'Brak zamkniętego miesiąca w roku %', p_rok;
    end if;
    delete from TTransakcje where id_okres = v_okres.id_okres
        and id_rodzaj_transakcji = (select id_rodzaj_transakcji from TRodzajeTransakcji where symbol_transakcji = 'AM');
    update TOkresy set zamkniety = 0 where id_okres = v_okres.id_okres;
end;
$$ language plpgsql;

-- Copies the base data of year p_z into year p_do: accounts, account groups with their
-- positions, classifiers; what the later year already holds is left as it is.
create function EST_Kopiuj_dane_podstawowe(p_z integer, p_do integer) returns void as $$
declare
    v_z integer := (select id_okres_bilansowy from TOkresyBilansowe where rok = p_z);
    v_do integer := (select id_okres_bilansowy from TOkresyBilansowe where rok = p_do);
begin
    insert into TKonta (id_okres_bilansowy, konto, nazwa_konta)
    select v_do, k.konto, k.nazwa_konta from TKonta k where k.id_okres_bilansowy = v_z
      and not exists (select 1 from TKonta n where n.id_okres_bilansowy = v_do and n.konto = k.konto);
    insert into TGrupyKont (id_okres_bilansowy, symbol_grupy_kont, nazwa_grupy_kont)
    select v_do, g.symbol_grupy_kont, g.nazwa_grupy_kont from TGrupyKont g where g.id_okres_bilansowy = v_z
      and not exists (select 1 from TGrupyKont n where n.id_okres_bilansowy = v_do and n.symbol_grupy_kont = g.symbol_grupy_kont);
    insert into TGrupyKontPozycje (id_grupa_kont, id_konto, wskaznik)
    select ng.id_grupa_kont, nk.id_konto, p.wskaznik
    from TGrupyKontPozycje p
    join TGrupyKont g on g.id_grupa_kont = p.id_grupa_kont and g.id_okres_bilansowy = v_z
    join TKonta k on k.id_konto = p.id_konto
    join TGrupyKont ng on ng.id_okres_bilansowy = v_do and ng.symbol_grupy_kont = g.symbol_grupy_kont
    join TKonta nk on nk.id_okres_bilansowy = v_do and nk.konto = k.konto
    where not exists (select 1 from TGrupyKontPozycje n where n.id_grupa_kont = ng.id_grupa_kont and n.id_konto = nk.id_konto);
    insert into TKlasyfikatory (id_okres_bilansowy, id_grupa_klasyfikatorow, symbol_klasyfikatora, nazwa_klasyfikatora)
    select v_do, k.id_grupa_klasyfikatorow, k.symbol_klasyfikatora, k.nazwa_klasyfikatora from TKlasyfikatory k where k.id_okres_bilansowy = v_z
      and not exists (select 1 from TKlasyfikatory n where n.id_okres_bilansowy = v_do
                      and n.id_grupa_klasyfikatorow = k.id_grupa_klasyfikatorow and n.symbol_klasyfikatora = k.symbol_klasyfikatora);
end;
$$ language plpgsql;

-- The id in year p_do of what id p_id (a classifier, account or account group) is in its own year.
create function EST_odpowiednik(p_tabela text, p_id integer, p_do integer) returns integer as $$
    select case p_tabela
        when 'k' then (select n.id_klasyfikator from TKlasyfikatory o join TKlasyfikatory n using (id_grupa_klasyfikatorow, symbol_klasyfikatora)
                       where o.id_klasyfikator = p_id and n.id_okres_bilansowy = p_do)
        when 'a' then (select n.id_konto from TKonta o join TKonta n using (konto) where o.id_konto = p_id and n.id_okres_bilansowy = p_do)
        else (select n.id_grupa_kont from TGrupyKont o join TGrupyKont n using (symbol_grupy_kont)
              where o.id_grupa_kont = p_id and n.id_okres_bilansowy = p_do)
    end;
$$ language sql;

-- Moves year p_z into year p_do: the base data, the assets and one BO document in month 0 per
-- asset with its closing values of p_z.
create function EST_przeniesienie_bilansu_otwarcia(p_z integer, p_do integer) returns void as $$
declare
    v_z integer := (select id_okres_bilansowy from TOkresyBilansowe where rok = p_z);
    v_do integer;
    v_bo integer := (select id_rodzaj_transakcji from TRodzajeTransakcji where symbol_transakcji = 'BO');
    v_okres integer;
    v_nowy integer;
    v_numer integer := 1;
    s TSrodkiTrwale%rowtype;
    r record;
begin
    if v_z is null then
        raise exception 'Brak okresu bilansowego %', p_z;
    end if;
    if not exists (select 1 from TOkresyBilansowe where rok = p_do) then
        perform EST_UtworzOkresBilansowy(p_do, 1);
    end if;
    v_do := (select id_okres_bilansowy from TOkresyBilansowe where rok = p_do);
    if exists (select 1 from TSrodkiTrwale where id_okres_bilansowy = v_do) then
        raise exception 'Okres bilansowy % ma już środki trwałe', p_do;
    end if;
    perform EST_Kopiuj_dane_podstawowe(p_z, p_do);
    v_okres := (select id_okres from TOkresy where id_okres_bilansowy = v_do and miesiac = 0);
    for s in select * from TSrodkiTrwale where id_okres_bilansowy = v_z order by id_srodek_trwaly loop
        insert into TSrodkiTrwale (id_okres_bilansowy, klrst, numer_inwentarzowy, nazwa, opis, data_powstania, data_nabycia, stawka,
            id_klasyfikator_typ_amortyzacji, id_klasyfikator_osoba_odpowiedzialna, id_klasyfikator_przeznaczenia,
            id_klasyfikator_sposob_wykorzystania, id_klasyfikator_typ_wlasnosc, id_klasyfikator_miejsce_uzytkowania,
            id_grupa_kont_amortyzacji, id_konto_wartosci, id_konto_umorzenia, id_konto_amortyzacji, id_konto_pomocnicze)
        values (v_do, s.klrst, s.numer_inwentarzowy, s.nazwa, s.opis, s.data_powstania, s.data_nabycia, s.stawka,
            EST_odpowiednik('k', s.id_klasyfikator_typ_amortyzacji, v_do), EST_odpowiednik('k', s.id_klasyfikator_osoba_odpowiedzialna, v_do),
            EST_odpowiednik('k', s.id_klasyfikator_przeznaczenia, v_do), EST_odpowiednik('k', s.id_klasyfikator_sposob_wykorzystania, v_do),
            EST_odpowiednik('k', s.id_klasyfikator_typ_wlasnosc, v_do), EST_odpowiednik('k', s.id_klasyfikator_miejsce_uzytkowania, v_do),
            EST_odpowiednik('g', s.id_grupa_kont_amortyzacji, v_do), EST_odpowiednik('a', s.id_konto_wartosci, v_do),
            EST_odpowiednik('a', s.id_konto_umorzenia, v_do), EST_odpowiednik('a', s.id_konto_amortyzacji, v_do),
            EST_odpowiednik('a', s.id_konto_pomocnicze, v_do))
        returning id_srodek_trwaly into v_nowy;
        select coalesce(sum(t.wartosc_poczatkowa * rt.kierunek), 0) as wartosc, coalesce(sum(t.wartosc_umorzenia * rt.kierunek), 0) as umorzenie
        into r from TTransakcje t join TRodzajeTransakcji rt on rt.id_rodzaj_transakcji = t.id_rodzaj_transakcji
        where t.id_srodek_trwaly = s.id_srodek_trwaly;
        insert into TTransakcje (id_okres_bilansowy, id_okres, id_okres_przyjecia, id_srodek_trwaly, id_rodzaj_transakcji,
                                 numer_transakcji, data_transakcji, uwagi, wartosc_poczatkowa, wartosc_umorzenia)
        values (v_do, v_okres, v_okres, v_nowy, v_bo, v_numer, make_date(p_do, 1, 1), 'Bilans otwarcia z roku ' || p_z, r.wartosc, r.umorzenie);
        v_numer := v_numer + 1;
    end loop;
end;
$$ language plpgsql;

-- The documents whose ids are listed (comma separated) as XML, with what identifies their
-- asset, type and month in another database.
create function EST_ExportujXML(p_lista varchar) returns text as $$
    select xmlelement(name dokumenty, xmlagg(xmlelement(name dokument, xmlattributes(
            s.klrst as klrst, s.numer_inwentarzowy as numer_inwentarzowy, s.nazwa as nazwa, rt.symbol_transakcji as rodzaj,
            o.miesiac as miesiac, t.numer_transakcji as numer, to_char(t.data_transakcji, 'YYYY-MM-DD') as data, t.uwagi as uwagi,
            t.wartosc_poczatkowa as wartosc_poczatkowa, t.wartosc_umorzenia as wartosc_umorzenia, t.wartosc_amortyzacji as wartosc_amortyzacji))
            order by t.id_transakcja))::text
    from TTransakcje t
    join TSrodkiTrwale s on s.id_srodek_trwaly = t.id_srodek_trwaly
    join TRodzajeTransakcji rt on rt.id_rodzaj_transakcji = t.id_rodzaj_transakcji
    join TOkresy o on o.id_okres = t.id_okres
    where t.id_transakcja = any (string_to_array(p_lista, ',')::integer[]);
$$ language sql;

-- The value of attribute p_nazwa of an exported document (xpath gives it XML-escaped).
create function EST_atrybut(p_dokument xml, p_nazwa text) returns text as $$
    select replace(replace(replace(replace(replace((xpath('/dokument/@' || p_nazwa, p_dokument))[1]::text,
        '&lt;', '<'), '&gt;', '>'), '&quot;', '"'), '&apos;', ''''), '&amp;', '&');
$$ language sql;

-- Adds the documents of such an XML text to year p_rok, the asset found by klrst and inventory
-- number, the type by symbol, the month by number; NULL adds nothing. A document whose asset the
-- year does not hold stops the import, and nothing of the text is added.
create function EST_ImportujXML(p_xml text, p_rok integer) returns void as $$
declare
    v_okres_bilansowy integer := (select id_okres_bilansowy from TOkresyBilansowe where rok = p_rok);
    v_srodek integer;
    v_rodzaj integer;
    v_okres integer;
    d xml;
begin
    if p_xml is null then
        return;
    end if;
    for d in select unnest(xpath('/dokumenty/dokument', p_xml::xml)) loop
        select id_srodek_trwaly into v_srodek from TSrodkiTrwale where id_okres_bilansowy = v_okres_bilansowy
            and klrst = EST_atrybut(d, 'klrst') and numer_inwentarzowy = EST_atrybut(d, 'numer_inwentarzowy')::integer;
        if v_srodek is null then
            raise exception 'Brak środka trwałego klrst %, numer inwentarzowy % (%) w roku %: nie zaimportowano żadnego dokumentu',
                EST_atrybut(d, 'klrst'), EST_atrybut(d, 'numer_inwentarzowy'), EST_atrybut(d, 'nazwa'), p_rok;
        end if;
        v_rodzaj := (select id_rodzaj_transakcji from TRodzajeTransakcji where symbol_transakcji = EST_atrybut(d, 'rodzaj'));
        v_okres := (select id_okres from TOkresy where id_okres_bilansowy = v_okres_bilansowy and miesiac = EST_atrybut(d, 'miesiac')::integer);
        insert into TTransakcje (id_okres_bilansowy, id_okres, id_okres_przyjecia, id_srodek_trwaly, id_rodzaj_transakcji, numer_transakcji,
                                 data_transakcji, uwagi, wartosc_poczatkowa, wartosc_umorzenia, wartosc_amortyzacji)
        values (v_okres_bilansowy, v_okres, v_okres, v_srodek, v_rodzaj, EST_nastepny_numer(v_okres_bilansowy, v_rodzaj),
                EST_atrybut(d, 'data')::date, EST_atrybut(d, 'uwagi'),
                EST_atrybut(d, 'wartosc_poczatkowa')::numeric, EST_atrybut(d, 'wartosc_umorzenia')::numeric,
                EST_atrybut(d, 'wartosc_amortyzacji')::numeric);
    end loop;
end;
$$ language plpgsql;

-- Writes every table of the database as a CSV file into the folder named by TKonfiguracja's
-- katalog_archiwizacji, reporting each step as a message; returns 1.
create function EST_backup_wykonaj() returns integer as $$
declare
    v_katalog text := (select trim(wartosc) from TKonfiguracja where klucz = 'katalog_archiwizacji');
    v_znacznik text := to_char(now(), 'YYYYMMDD_HH24MISS');
    t text;
begin
    if coalesce(v_katalog, '') = '' then
        raise exception 'Nie określono w konfiguracji folderu archiwizacji';
    end if;
    raise notice 'Archiwizacja bazy danych do folderu %', v_katalog;
    for t in select tablename from pg_tables where schemaname = 'public' order by tablename loop
        execute format('copy %I to %L with (format csv, header)', t, v_katalog || '/sigmaest_' || v_znacznik || '_' || t || '.csv');
        raise notice 'Zapisano tabelę %', t;
    end loop;
    raise notice 'Archiwizacja zakończona';
    return 1;
end;
$$ language plpgsql;
