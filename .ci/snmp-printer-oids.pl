#!/usr/bin/perl
# pass_persist handler for the SNMP test agent (.ci/setup-snmp.sh): holds the printer's enterprise
# objects that part 137 reads and writes (TCP/IP address, subnet, gateway, boot protocol, IP version,
# IPv6 settings) in a file, so that what a SET writes, the next GET returns.
use strict;
use warnings;
$| = 1;
my $file = shift or die "usage: $0 DATAFILE\n";
my %data;    # OID => [type, value]

sub load {
    %data = ();
    open(my $in, '<', $file) or return;
    while (<$in>) { chomp; my ($oid, $type, $value) = split(/\t/, $_, 3); $data{$oid} = [$type, $value // ''] if $oid; }
    close $in;
}
sub save {
    open(my $out, '>', "$file.tmp") or die;
    print $out join("\t", $_, @{ $data{$_} }), "\n" for sort keys %data;
    close $out;
    rename("$file.tmp", $file);
}
sub cmp_oid { my @a = split /\./, substr($_[0], 1); my @b = split /\./, substr($_[1], 1);
    while (@a && @b) { my $d = shift(@a) <=> shift(@b); return $d if $d; } return @a <=> @b; }
sub answer { my $oid = shift; print "$oid\n$data{$oid}[0]\n$data{$oid}[1]\n"; }

load();
while (my $cmd = <STDIN>) {
    chomp $cmd;
    next if $cmd eq '';    # snmpd ends a set with an empty line
    if ($cmd eq 'PING') { print "PONG\n"; next; }
    my $oid = <STDIN>; last unless defined $oid; chomp $oid;
    if ($cmd eq 'get') {
        exists $data{$oid} ? answer($oid) : print "NONE\n";
    } elsif ($cmd eq 'getnext') {
        my ($next) = grep { cmp_oid($_, $oid) > 0 } sort { cmp_oid($a, $b) } keys %data;
        defined $next ? answer($next) : print "NONE\n";
    } elsif ($cmd eq 'set') {
        my $line = <STDIN>; chomp $line;
        my ($type, $value) = split(/ /, $line, 2);
        if (!exists $data{$oid}) { print "not-writable\n"; next; }
        if ($type ne $data{$oid}[0]) { print "wrong-type\n"; next; }
        $value =~ s/^"(.*)"$/$1/;
        $data{$oid}[1] = $value;
        save();
        print "DONE\n";
    } else {
        print "NONE\n";
    }
}
